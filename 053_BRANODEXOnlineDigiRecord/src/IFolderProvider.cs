using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a folder provider instance for the DigiRecord Client API.
    /// </summary>
    public interface IFolderProvider
    {
        /// <summary>
        /// Gets a list of all <see cref="Folder"/> in a dossier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <returns>a list of top-level folders in the root of the dossier.</returns>
        IEnumerable<Folder> GetFolders(Guid dossierId, Guid folderId);

        /// <summary>
        /// Gets a list of all <see cref="Folder"/> in a dossier asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation tocken.</param>
        /// <returns>a task representing a list of top-level folders in the root of the dossier.</returns>
        Task<IEnumerable<Folder>> GetFoldersAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all <see cref="Folder"/> in a dossier paged.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <returns>a list of top-level folders in the root of the dossier.</returns>
        IEnumerable<Folder> GetFolders(Guid dossierId, Guid folderId, int pageNumber, int pageSize);

        /// <summary>
        /// Gets all <see cref="Folder"/> in a dossier paged asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of top-level folders in the root of the dossier.</returns>
        Task<IEnumerable<Folder>> GetFoldersAsync(Guid dossierId, Guid folderId, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a <see cref="Folder"/> by its identifier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <returns>the folder with the specified identifier.</returns>
        Folder GetFolder(Guid dossierId, Guid folderId);

        /// <summary>
        /// Gets a <see cref="Folder"/> by its identifier asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing the folder with the specified identifier.</returns>
        Task<Folder> GetFolderAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default);
    }
}
