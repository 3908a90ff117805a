using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    internal class DossierProvider : Client, IDossierProvider
    {
        public DossierProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IEnumerable<Dossier> GetDossiers()
        {
            return Task.Run(async () => await GetDossiersAsync()).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gathers page after page until one comes back shorter than PageSize.
        /// </summary>
        public async Task<IEnumerable<Dossier>> GetDossiersAsync(CancellationToken cancellationToken = default)
        {
            var result = new List<Dossier>();
            var pageNumber = 1;
            int count;
            do
            {
                var page = (await GetDossiersAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = page.Count;
                result.AddRange(page);
                pageNumber++;
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        public IEnumerable<Dossier> GetDossiers(int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetDossiersAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
        }

        public async Task<IEnumerable<Dossier>> GetDossiersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
        {
            var result = await GetAsync<Dossier[]>(UriProvider.GetDossiersUri(pageNumber, pageSize), cancellationToken) ?? new Dossier[0];
            foreach (var item in result)
            {
                item.Uri = UriProvider.GetDossierUri(item.Id);
            }

            return result;
        }

        public Dossier GetDossier(Guid dossierId)
        {
            return Task.Run(async () => await GetDossierAsync(dossierId)).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Returns null when the dossier is not found.
        /// </summary>
        public async Task<Dossier> GetDossierAsync(Guid dossierId, CancellationToken cancellationToken = default)
        {
            if (dossierId == Guid.Empty) throw new ArgumentNullException(nameof(dossierId));

            var requestUri = UriProvider.GetDossierUri(dossierId);
            var result = await GetAsync<Dossier>(requestUri, cancellationToken);
            if (result != null)
            {
                result.Uri = requestUri;
            }

            return result;
        }
    }
}
