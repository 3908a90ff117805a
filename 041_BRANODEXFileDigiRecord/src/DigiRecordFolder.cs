using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using BRANODEX.CompositeControls;
using BRANODEX.Online.DigiRecord;
using Folder = BRANODEX.Online.DigiRecord.Folder;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// A folder of a DigiRecord dossier; its contents are read from DigiRecord on each call.
    /// </summary>
    public class DigiRecordFolder : IFolder, IEntity<Guid>
    {
        private readonly IDigiRecordClient _client;
        private readonly Folder _folder;

        public DigiRecordFolder(IDigiRecordClient client, Folder folder)
        {
            _client = client ?? throw new ArgumentNullException(nameof(client));
            _folder = folder ?? throw new ArgumentNullException(nameof(folder));
        }

        public Guid Id => _folder.Id;

        public Guid DossierId => _folder.DossierId;

        public string Name => _folder.Name;

        public Uri Uri => _folder.Uri;

        public IEnumerable<IFolder> GetFolders()
        {
            return _client.Folders.GetFolders(DossierId, Id).Select(folder => new DigiRecordFolder(_client, folder)).ToList();
        }

        public IEnumerable<IDocument> GetDocuments()
        {
            return _client.Documents.GetDocuments(DossierId, Id).Select(document => new DigiRecordDocument(document)).ToList();
        }

        public bool DocumentExists(string fileName)
        {
            return GetDocuments().Any(document => string.Equals(document.Name, fileName, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// The "Description" of the metadata becomes the document's note.
        /// </summary>
        public IDocument CreateDocument(Stream stream, string fileName, NameValueCollection metadata)
        {
            var document = _client.Documents.CreateDocument(DossierId, Id, fileName, stream, metadata?["Description"]);
            return document == null ? null : new DigiRecordDocument(document);
        }
    }
}
