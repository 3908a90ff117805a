using System;
using System.Diagnostics;
using System.IO;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Provides extension methods for the <see cref="IDocumentManager"/>.
    /// </summary>
    public static class DocumentManagerExtensions
    {
        /// <summary>
        /// Downloads a <see cref="Document"/>.
        /// </summary>
        /// <param name="documents">the document provider instance (required).</param>
        /// <param name="documentId">the identifier of the document to download (required).</param>
        /// <param name="path">the path to save the document to (required).</param>
        public static void DownloadDocument(this IDocumentManager documents, Guid documentId, string path)
        {
            if (documents == null)
            {
                throw new ArgumentNullException(nameof(documents));
            }

            // Guid.Empty counts as a missing identifier, so it is reported as an
            // ArgumentNullException just like a null reference.
            if (documentId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(documentId));
            }

            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentNullException(nameof(path));
            }

            // The document is looked up first because the file download needs its dossier and
            // folder, which the caller does not supply here.
            var document = documents.LocateDocument(documentId);

            // Passing the located ids on re-runs the checks in the overload, so an empty dossier
            // or folder id on the located document is rejected there.
            DownloadDocument(documents, document.DossierId, document.FolderId, document.Id, path);
        }

        /// <summary>
        /// Downloads a <see cref="Document"/>.
        /// </summary>
        /// <param name="documents">the document provider instance (required).</param>
        /// <param name="dossierId">the identifier of the dossier (required).</param>
        /// <param name="folderId">the identifier of the folder (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        /// <param name="path">the path to save the document to (required).</param>
        public static void DownloadDocument(this IDocumentManager documents, Guid dossierId, Guid folderId, Guid documentId, string path)
        {
            if (documents == null)
            {
                throw new ArgumentNullException(nameof(documents));
            }

            if (dossierId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(dossierId));
            }

            if (folderId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(folderId));
            }

            if (documentId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(documentId));
            }

            if (string.IsNullOrEmpty(path))
            {
                throw new ArgumentNullException(nameof(path));
            }

            // The remote stream is opened before the file, so a failed fetch leaves no file
            // behind; once the file is opened, FileMode.Create truncates any existing file at the
            // path.
            using (var stream = documents.GetDocumentFileContentAsStream(dossierId, folderId, documentId))
            using (var fs = new FileStream(path, FileMode.Create, FileAccess.Write, FileShare.None))
            {
                // If the copy fails partway, both streams are still disposed, but the file keeps
                // the bytes written so far.
                stream.CopyTo(fs);
            }
        }

        /// <summary>
        /// Browse to a previously saved online url of a <see cref="Document"/>.
        /// </summary>
        /// <param name="documents">the document provider instance (required).</param>
        /// <param name="documentId">the identifier of the document (required).</param>
        public static void BrowseDocument(this IDocumentManager documents, Guid documentId)
        {
            if (documents == null)
            {
                throw new ArgumentNullException(nameof(documents));
            }

            if (documentId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(documentId));
            }

            var fileUri = documents.GetBrowseDocumentUri(documentId);

            // UseShellExecute hands the url to the default browser; without it Process.Start would
            // try to run the url as an executable.
            Process.Start(new ProcessStartInfo { FileName = fileUri.AbsoluteUri, UseShellExecute = true });
        }
    }
}
