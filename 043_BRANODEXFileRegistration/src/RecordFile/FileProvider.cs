using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace BRANODEX.File.RecordFile
{
    /// <summary>
    /// Says which files of a folder the dossier tree shows.
    /// </summary>
    public interface IFileProvider
    {
        IEnumerable<string> GetFiles(string directoryPath);
    }

    /// <summary>
    /// The files on disk, without hidden files and Office's lock files (~$...).
    /// </summary>
    public class FileProvider : IFileProvider
    {
        public IEnumerable<string> GetFiles(string directoryPath)
        {
            if (!Directory.Exists(directoryPath))
                return Enumerable.Empty<string>();

            return new DirectoryInfo(directoryPath).GetFiles()
                .Where(file => (file.Attributes & FileAttributes.Hidden) == 0 && !file.Name.StartsWith("~$"))
                .OrderBy(file => file.Name, System.StringComparer.OrdinalIgnoreCase)
                .Select(file => file.FullName)
                .ToList();
        }
    }
}

namespace BRANODEX.File.RecordFile
{
    /// <summary>
    /// Only the files of the folder that are registered as documents of the relation.
    /// </summary>
    public class DatabaseFileProvider : IFileProvider
    {
        private readonly ModelRegistratie.Entities _dbContext;
        private readonly int _relationId;

        public DatabaseFileProvider(ModelRegistratie.Entities dbContext, int relationId)
        {
            _dbContext = dbContext ?? throw new System.ArgumentNullException(nameof(dbContext));
            _relationId = relationId;
        }

        public IEnumerable<string> GetFiles(string directoryPath)
        {
            var folder = directoryPath.TrimEnd('\\', '/');
            return System.Data.Entity.QueryableExtensions.AsNoTracking(_dbContext.Documenten).Where(document => document.RelatieID == _relationId).ToList()
                .Select(DossierService.GetFullPath)
                .Where(path => path != null && string.Equals(Path.GetDirectoryName(path), folder, System.StringComparison.OrdinalIgnoreCase) && System.IO.File.Exists(path))
                .OrderBy(path => path, System.StringComparer.OrdinalIgnoreCase)
                .ToList();
        }
    }
}
