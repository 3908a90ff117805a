using System.Collections.Generic;

namespace BRANODEX.File
{
    /// <summary>
    /// Finds the dossiers a dossier tree shows.
    /// </summary>
    public interface IDossierService
    {
        IEnumerable<IDossier> GetDossiers();

        /// <summary>
        /// The dossier with these keys, or null when there is none.
        /// </summary>
        IDossier GetDossier(params object[] keys);

        /// <summary>
        /// The full path of a registered document, or null when it has none.
        /// </summary>
        string GetDocumentPath(int documentId);
    }
}
