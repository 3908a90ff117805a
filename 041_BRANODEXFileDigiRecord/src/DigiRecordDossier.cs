using System;
using BRANODEX.CompositeControls;
using BRANODEX.Online.DigiRecord;
using Folder = BRANODEX.Online.DigiRecord.Folder;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// A DigiRecord dossier; its root folder holds the dossier's folders and documents.
    /// </summary>
    public class DigiRecordDossier : IDossier, IEntity<Guid>
    {
        private readonly IDigiRecordClient _client;
        private readonly Dossier _dossier;
        private IFolder _rootFolder;

        public DigiRecordDossier(IDigiRecordClient client, Dossier dossier)
        {
            _client = client ?? throw new ArgumentNullException(nameof(client));
            _dossier = dossier ?? throw new ArgumentNullException(nameof(dossier));
        }

        public Guid Id => _dossier.Id;

        public string Name => _dossier.Name;

        public Uri Uri => _dossier.Uri;

        public IFolder RootFolder => _rootFolder ?? (_rootFolder = new DigiRecordFolder(_client, new Folder { Id = _dossier.RootFolderId, DossierId = _dossier.Id, Name = _dossier.Name, Uri = _dossier.Uri }));
    }
}
