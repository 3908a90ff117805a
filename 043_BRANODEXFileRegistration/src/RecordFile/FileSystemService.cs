using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using BRANODEX.CompositeControls;

namespace BRANODEX.File.RecordFile
{
    /// <summary>
    /// Folders and documents of the record file on disk; which files a folder shows is up to the file provider.
    /// </summary>
    public class FileSystemService
    {
        private readonly IFileProvider _fileProvider;

        public FileSystemService(IFileProvider fileProvider)
        {
            _fileProvider = fileProvider ?? throw new ArgumentNullException(nameof(fileProvider));
        }

        public IFolder GetFolder(string directoryPath)
        {
            return new LocalFolder(this, directoryPath);
        }

        internal IEnumerable<string> GetFiles(string directoryPath)
        {
            return _fileProvider.GetFiles(directoryPath);
        }

        private class LocalFolder : IFolder, IEntity<string>
        {
            private readonly FileSystemService _service;

            public LocalFolder(FileSystemService service, string path)
            {
                _service = service;
                Id = path ?? throw new ArgumentNullException(nameof(path));
            }

            public string Id { get; }

            public string Name => Path.GetFileName(Id.TrimEnd('\\', '/'));

            public Uri Uri => new Uri(Id);

            public IEnumerable<IFolder> GetFolders()
            {
                if (!Directory.Exists(Id))
                    return Enumerable.Empty<IFolder>();

                return new DirectoryInfo(Id).GetDirectories()
                    .Where(directory => (directory.Attributes & FileAttributes.Hidden) == 0)
                    .OrderBy(directory => directory.Name, StringComparer.OrdinalIgnoreCase)
                    .Select(directory => (IFolder)new LocalFolder(_service, directory.FullName))
                    .ToList();
            }

            public IEnumerable<IDocument> GetDocuments()
            {
                return _service.GetFiles(Id).Select(file => (IDocument)new LocalDocument(file)).ToList();
            }

            public bool DocumentExists(string fileName)
            {
                return System.IO.File.Exists(Path.Combine(Id, fileName));
            }

            public IDocument CreateDocument(Stream stream, string fileName, NameValueCollection metadata)
            {
                var path = Path.Combine(Id, fileName);
                Directory.CreateDirectory(Id);
                using (var file = new FileStream(path, FileMode.CreateNew, FileAccess.Write))
                {
                    stream.CopyTo(file);
                }

                return new LocalDocument(path);
            }
        }

        private class LocalDocument : IDocument, IEntity<string>
        {
            public LocalDocument(string path)
            {
                Id = path;
            }

            public string Id { get; }

            public string Name => Path.GetFileName(Id);

            public Uri Uri => new Uri(Id);
        }
    }
}
