using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.IO;
using System.Linq;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.ModelRegistratie;

namespace BRANODEX.File.RecordFile
{
    /// <summary>
    /// The record file: every relation's dossier is its folder in the digital dossier, named after its search code.
    /// </summary>
    public class DossierService : IDossierService
    {
        private readonly Entities _dbContext;
        private readonly FileSystemService _fileSystemService;

        public DossierService(Entities dbContext, FileSystemService fileSystemService)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _fileSystemService = fileSystemService ?? throw new ArgumentNullException(nameof(fileSystemService));
        }

        public IEnumerable<IDossier> GetDossiers()
        {
            return _dbContext.Relaties.AsNoTracking().OrderBy(relation => relation.ZoekCode).ToList()
                .Where(relation => Directory.Exists(relation.DossierDirectoryPath()))
                .Select(relation => (IDossier)new RelationDossier(relation, _fileSystemService.GetFolder(relation.DossierDirectoryPath())))
                .ToList();
        }

        /// <summary>
        /// The one key is the relation's ID; null when there is no such relation.
        /// </summary>
        public IDossier GetDossier(params object[] keys)
        {
            if (keys == null || keys.Length != 1 || keys[0] == null)
                return null;

            var relationId = Convert.ToInt32(keys[0]);
            var relation = _dbContext.Relaties.AsNoTracking().SingleOrDefault(r => r.ID == relationId);
            return relation == null ? null : new RelationDossier(relation, _fileSystemService.GetFolder(relation.DossierDirectoryPath()));
        }

        /// <summary>
        /// The full path of a registered document; a folder stored relative to the digital dossier is completed.
        /// </summary>
        public string GetDocumentPath(int documentId)
        {
            return GetFullPath(_dbContext.Documenten.AsNoTracking().SingleOrDefault(d => d.ID == documentId));
        }

        internal static string GetFullPath(Document document)
        {
            if (document == null || string.IsNullOrEmpty(document.Naam))
                return null;

            var directory = document.Pad ?? "";
            if (!Path.IsPathRooted(directory) || directory.StartsWith("\\") && !directory.StartsWith("\\\\"))
                directory = Path.Combine(ConfigService.Current.DigitaalDossier ?? "", directory.RemoveLeadingDirectorySeparator());

            return Path.Combine(directory, document.Naam);
        }

        private class RelationDossier : IDossier, IEntity<int>
        {
            private readonly Relatie _relation;

            public RelationDossier(Relatie relation, IFolder rootFolder)
            {
                _relation = relation;
                RootFolder = rootFolder;
            }

            public int Id => _relation.ID;

            public string Name => _relation.ZoekCode;

            public Uri Uri => RootFolder.Uri;

            public IFolder RootFolder { get; }
        }
    }
}
