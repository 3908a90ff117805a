using System;
using System.IO;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Represents a document manager instance for the DigiRecord Client API.
    /// </summary>
    public interface IDocumentManager : IDocumentProvider
    {
        /// <summary>
        /// Creates a new document from a given stream.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="fileName">the file name including extension (required).</param>
        /// <param name="stream">the stream containing the file contents (required).</param>
        /// <param name="note">the note/description of the document (optional).</param>
        /// <returns>a new document representing the result.</returns>
        Document CreateDocument(Guid dossierId, Guid folderId, string fileName, Stream stream, string note);

        /// <summary>
        /// Creates a new document from a given stream asynchronously.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="fileName">the (relative) file name including extension (required).</param>
        /// <param name="stream">the stream containing the file contents (required).</param>
        /// <param name="note">the note/description of the document (optional).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a new document representing the result.</returns>
        Task<Document> CreateDocumentAsync(Guid dossierId, Guid folderId, string fileName, Stream stream, string note, CancellationToken cancellationToken = default);

        /// <summary>
        /// Creates a new document from a physical file path.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="filePath">the path to a physical file (required).</param>
        /// <param name="note">the note/description of the document (optional).</param>
        /// <returns>a new document representing the result.</returns>
        Document CreateDocument(Guid dossierId, Guid folderId, string filePath, string note);

        /// <summary>
        /// Creates a new document from a physical file path asynchronously.
        /// </summary>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="filePath">the path to a physical file (required).</param>
        /// <param name="note">the note/description of the document (optional).</param>
        /// <param name="cancellationToken">the optional cancellation token.</param>
        /// <returns>a task representing a new document representing the result.</returns>
        Task<Document> CreateDocumentAsync(Guid dossierId, Guid folderId, string filePath, string note, CancellationToken cancellationToken = default);
    }
}
