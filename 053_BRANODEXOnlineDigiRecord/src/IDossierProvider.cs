using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a dossier provider instance for the DigiRecord Client API.
    /// </summary>
    public interface IDossierProvider
    {
        /// <summary>
        /// Gets a list of all <see cref="Dossier"/> instances.
        /// </summary>
        /// <returns>a list of dossiers.</returns>
        IEnumerable<Dossier> GetDossiers();

        /// <summary>
        /// Gets a list of all <see cref="Dossier"/> instances asynchronously.
        /// </summary>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>>a task representing a list of dossiers.</returns>
        Task<IEnumerable<Dossier>> GetDossiersAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all <see cref="Dossier"/> paged.
        /// </summary>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <returns>a list of dossiers.</returns>
        IEnumerable<Dossier> GetDossiers(int pageNumber, int pageSize);

        /// <summary>
        /// Gets all <see cref="Dossier"/> paged asynchronously.
        /// </summary>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of dossiers.</returns>
        Task<IEnumerable<Dossier>> GetDossiersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a <see cref="Dossier"/> by its identifier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <returns>the dossier with the specified identifier.</returns>
        Dossier GetDossier(Guid dossierId);

        /// <summary>
        /// Gets a <see cref="Dossier"/> by its identifier asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>the dossier with the specified identifier.</returns>
        Task<Dossier> GetDossierAsync(Guid dossierId, CancellationToken cancellationToken = default);
    }
}
