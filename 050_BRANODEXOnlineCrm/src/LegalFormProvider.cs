/*
 * Lists legal forms from the CRM service, either one page at a time or by collecting every page.
 * The paged async method gets its URL from UriProvider and reads LegalForm records with the
 * inherited GetAsync. The all-pages method calls it for page 1 onward at PageSize, and the
 * synchronous methods block on their async twins through the thread pool.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    internal class LegalFormProvider : Client, ILegalFormProvider
    {
        public LegalFormProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IEnumerable<ILegalForm> GetLegalForms()
        {
            // No cancellation token reaches the async method, so this call waits until every page
            // has been read or a request fails.
            return Task.Run(async () => await GetLegalFormsAsync())
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(CancellationToken cancellationToken = default)
        {
            int count;
            var result = new List<ILegalForm>();
            var pageNumber = 1;

            // A page with fewer than PageSize items ends the loop; with PageSize 50 and 50 legal
            // forms, a second request returns 0 and the list holds 50.
            do
            {
                var list = (await GetLegalFormsAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<ILegalForm> GetLegalForms(int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetLegalFormsAsync(pageNumber, pageSize))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(int pageNumber, int pageSize,
            CancellationToken cancellationToken = default)
        {
            var url = UriProvider.GetLegalFormsUri(pageNumber, pageSize);
            return await GetAsync<LegalForm[]>(url, cancellationToken);
        }
    }
}
