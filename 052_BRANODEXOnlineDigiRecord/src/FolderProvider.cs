using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    internal class FolderProvider : Client, IFolderProvider
    {
        public FolderProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IEnumerable<Folder> GetFolders(Guid dossierId, Guid folderId)
        {
            return Task.Run(async () => await GetFoldersAsync(dossierId, folderId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gathers the subfolders of the folder page after page until one comes back shorter than
        /// PageSize.
        /// </summary>
        public async Task<IEnumerable<Folder>> GetFoldersAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default)
        {
            var result = new List<Folder>();
            var pageNumber = 1;
            int count;
            do
            {
                var page = (await GetFoldersAsync(dossierId, folderId, pageNumber, PageSize, cancellationToken)).ToList();
                count = page.Count;
                result.AddRange(page);
                pageNumber++;
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        public IEnumerable<Folder> GetFolders(Guid dossierId, Guid folderId, int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetFoldersAsync(dossierId, folderId, pageNumber, pageSize)).GetAwaiter().GetResult();
        }

        public async Task<IEnumerable<Folder>> GetFoldersAsync(Guid dossierId, Guid folderId, int pageNumber, int pageSize, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));

            var result = await GetAsync<Folder[]>(UriProvider.GetFoldersUri(dossierId, folderId, pageNumber, pageSize), cancellationToken) ?? new Folder[0];
            foreach (var item in result)
            {
                item.Uri = UriProvider.GetFolderUri(dossierId, item.Id);
            }

            return result;
        }

        public Folder GetFolder(Guid dossierId, Guid folderId)
        {
            return Task.Run(async () => await GetFolderAsync(dossierId, folderId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Returns null when the folder is not found.
        /// </summary>
        public async Task<Folder> GetFolderAsync(Guid dossierId, Guid folderId, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));
            if (folderId == Guid.Empty) throw new ArgumentNullException(nameof(folderId));

            var requestUri = UriProvider.GetFolderUri(dossierId, folderId);
            var result = await GetAsync<Folder>(requestUri, cancellationToken);
            if (result != null)
            {
                result.Uri = requestUri;
            }

            return result;
        }
    }
}
