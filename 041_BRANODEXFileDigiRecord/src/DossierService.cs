using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Online.DigiRecord;

namespace BRANODEX.File.DigiRecord
{
    /// <summary>
    /// The dossiers of a DigiRecord environment, for the dossier tree.
    /// </summary>
    public class DossierService : IDossierService
    {
        private readonly IDigiRecordClient _client;

        public DossierService(IDigiRecordClient client)
        {
            _client = client ?? throw new ArgumentNullException(nameof(client));
        }

        public IEnumerable<IDossier> GetDossiers()
        {
            return _client.Dossiers.GetDossiers().Select(dossier => new DigiRecordDossier(_client, dossier)).ToList();
        }

        /// <summary>
        /// The one key is the dossier's Guid; null when the key is empty or DigiRecord does not know the dossier.
        /// </summary>
        public IDossier GetDossier(params object[] keys)
        {
            if (keys == null || keys.Length != 1 || !(keys[0] is Guid dossierId))
                return null;

            var dossier = _client.Dossiers.GetDossier(dossierId);
            return dossier == null ? null : new DigiRecordDossier(_client, dossier);
        }

        /// <summary>
        /// DigiRecord documents have no number in the registration database.
        /// </summary>
        public string GetDocumentPath(int documentId)
        {
            throw new NotSupportedException();
        }
    }
}
