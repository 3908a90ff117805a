using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a document provider instance for the DigiRecord Client API.
    /// </summary>
    public interface IDocumentProvider
    {
        /// <summary>
        /// Gets a list of all <see cref="Document"/> in a folder.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <returns>a list of documents.</returns>
        IEnumerable<Document> GetDocuments(Guid dossierId, Guid folderId);

        /// <summary>
        /// Gets a list of all <see cref="Document"/> in a folder asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of documents.</returns>
        Task<IEnumerable<Document>> GetDocumentsAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all <see cref="Document"/> in a folder paged.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <returns>a list of documents.</returns>
        IEnumerable<Document> GetDocuments(Guid dossierId, Guid folderId, int pageNumber, int pageSize);

        /// <summary>
        /// Gets all <see cref="Document"/> in a folder paged asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="pageNumber">the page number (required).</param>
        /// <param name="pageSize">the page size (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a list of documents.</returns>
        Task<IEnumerable<Document>> GetDocumentsAsync(Guid dossierId, Guid folderId, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a <see cref="Document"/> by its identifier.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <returns>the document with the specified identifier.</returns>
        Document GetDocument(Guid dossierId, Guid folderId, Guid documentId);

        /// <summary>
        /// Gets a <see cref="Document"/> by its identifier asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing the document with the specified identifier.</returns>
        Task<Document> GetDocumentAsync(Guid dossierId, Guid folderId, Guid documentId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets the browser url for a specified document.
        /// </summary>
        /// <param name="documentId">the document identifier.</param>
        /// <returns>the uri.</returns>
        Uri GetBrowseDocumentUri(Guid documentId);

        /// <summary>
        /// Locates an online existing document.
        /// </summary>
        /// <param name="documentId">the document identifier (required).</param>
        /// <returns>the <see cref="Document"/>.</returns>
        Document LocateDocument(Guid documentId);

        /// <summary>
        /// Locates an online existing document asynchronously.
        /// </summary>
        /// <param name="documentId">the document identifier (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task containing the <see cref="Document"/>.</returns>
        Task<Document> LocateDocumentAsync(Guid documentId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a readable stream with the content of the file.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <returns>the readable stream.</returns>
        Stream GetDocumentFileContentAsStream(Guid dossierId, Guid folderId, Guid documentId);

        /// <summary>
        /// Gets a readable stream with the content of the file asynchronously.
        /// </summary>
        /// <param name="dossierId">the dossier identifier (required).</param>
        /// <param name="folderId">the folder identifier (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task containing the readable stream.</returns>
        Task<Stream> GetDocumentFileContentAsStreamAsync(Guid dossierId, Guid folderId, Guid documentId, CancellationToken cancellationToken = default);
    }
}
