using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    internal class DocumentManager : Client, IDocumentManager
    {
        public DocumentManager(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        #region IDocumentProvider Members

        public IEnumerable<Document> GetDocuments(Guid dossierId, Guid folderId)
        {
            return Task.Run(async () => await GetDocumentsAsync(dossierId, folderId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gathers the documents of the folder page after page until one comes back shorter than
        /// PageSize.
        /// </summary>
        public async Task<IEnumerable<Document>> GetDocumentsAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default)
        {
            var result = new List<Document>();
            var pageNumber = 1;
            int count;
            do
            {
                var page = (await GetDocumentsAsync(dossierId, folderId, pageNumber, PageSize, cancellationToken)).ToList();
                count = page.Count;
                result.AddRange(page);
                pageNumber++;
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        public IEnumerable<Document> GetDocuments(Guid dossierId, Guid folderId, int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetDocumentsAsync(dossierId, folderId, pageNumber, pageSize)).GetAwaiter().GetResult();
        }

        public async Task<IEnumerable<Document>> GetDocumentsAsync(Guid dossierId, Guid folderId, int pageNumber, int pageSize, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));

            var result = await GetAsync<Document[]>(UriProvider.GetDocumentsUri(dossierId, folderId, pageNumber, pageSize), cancellationToken) ?? new Document[0];
            foreach (var item in result)
            {
                item.Uri = UriProvider.GetDocumentUri(dossierId, folderId, item.Id);
            }

            return result;
        }

        public Document GetDocument(Guid dossierId, Guid folderId, Guid documentId)
        {
            return Task.Run(async () => await GetDocumentAsync(dossierId, folderId, documentId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Returns null when the document is not found.
        /// </summary>
        public async Task<Document> GetDocumentAsync(Guid dossierId, Guid folderId, Guid documentId, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));
            if (documentId == Guid.Empty) throw new ArgumentNullException(nameof(documentId));

            var requestUri = UriProvider.GetDocumentUri(dossierId, folderId, documentId);
            var result = await GetAsync<Document>(requestUri, cancellationToken);
            if (result != null)
            {
                result.Uri = requestUri;
            }

            return result;
        }

        public Uri GetBrowseDocumentUri(Guid documentId)
        {
            if (documentId == Guid.Empty) throw new ArgumentNullException(nameof(documentId));

            return UriProvider.GetBrowseDocumentUri(documentId);
        }

        public Document LocateDocument(Guid documentId)
        {
            return Task.Run(async () => await LocateDocumentAsync(documentId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Finds a document by its id alone, with its dossier and folder; null when not found.
        /// </summary>
        public async Task<Document> LocateDocumentAsync(Guid documentId, CancellationToken cancellationToken = default)
        {
            if (documentId == Guid.Empty) throw new ArgumentNullException(nameof(documentId));

            var result = await GetAsync<Document>(UriProvider.GetLocateDocumentUri(documentId), cancellationToken);
            if (result != null)
            {
                result.Uri = UriProvider.GetDocumentUri(result.DossierId, result.FolderId, result.Id);
            }

            return result;
        }

        public Stream GetDocumentFileContentAsStream(Guid dossierId, Guid folderId, Guid documentId)
        {
            return Task.Run(async () => await GetDocumentFileContentAsStreamAsync(dossierId, folderId, documentId)).GetAwaiter().GetResult();
        }

        public async Task<Stream> GetDocumentFileContentAsStreamAsync(Guid dossierId, Guid folderId, Guid documentId, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));
            if (documentId == Guid.Empty) throw new ArgumentNullException(nameof(documentId));

            return await GetStreamAsync(UriProvider.GetDocumentFileContentUri(dossierId, folderId, documentId), cancellationToken);
        }

        #endregion

        #region IDocumentManager Members

        public Document CreateDocument(Guid dossierId, Guid folderId, string fileName, Stream stream, string note)
        {
            return Task.Run(async () => await CreateDocumentAsync(dossierId, folderId, fileName, stream, note)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Uploads the file as multipart form data with its note, then reads the new document back.
        /// </summary>
        public async Task<Document> CreateDocumentAsync(Guid dossierId, Guid folderId, string fileName, Stream stream, string note, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));
            if (string.IsNullOrEmpty(fileName)) throw new ArgumentNullException(nameof(fileName));
            if (stream == null) throw new ArgumentNullException(nameof(stream));

            CreateResult createResult;
            using (var content = new MultipartFormDataContent())
            {
                content.Add(new StreamContent(stream), "file", fileName);
                if (note != null)
                {
                    content.Add(new StringContent(note), "note");
                }

                createResult = await PostAsync<CreateResult>(UriProvider.GetCreateDocumentUri(dossierId, folderId), content, cancellationToken);
            }

            return await GetDocumentAsync(dossierId, folderId, createResult.Id, cancellationToken);
        }

        public Document CreateDocument(Guid dossierId, Guid folderId, string filePath, string note)
        {
            return Task.Run(async () => await CreateDocumentAsync(dossierId, folderId, filePath, note)).GetAwaiter().GetResult();
        }

        public async Task<Document> CreateDocumentAsync(Guid dossierId, Guid folderId, string filePath, string note, CancellationToken cancellationToken = default)
        {
            if (string.IsNullOrEmpty(filePath)) throw new ArgumentNullException(nameof(filePath));

            using (var stream = System.IO.File.OpenRead(filePath))
            {
                return await CreateDocumentAsync(dossierId, folderId, Path.GetFileName(filePath), stream, note, cancellationToken);
            }
        }

        #endregion
    }
}
