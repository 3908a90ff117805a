/*
 * Fetches account owners as users from the CRM service, either one page at a time or by walking
 * every page. The paged async method asks UriProvider for the page URL and hands it to the
 * inherited GetAsync, the all-pages method loops over that paged call, and each synchronous method
 * runs its async twin on the thread pool and blocks for the result.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    internal class AccountOwnerProvider : Client, IAccountOwnerProvider
    {
        public AccountOwnerProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        public IEnumerable<IUser> GetAccountOwners()
        {
            // Blocks the caller until every page is read; no cancellation token can be passed, and
            // GetResult rethrows the task's own exception rather than an AggregateException.
            return Task.Run(async () => await GetAccountOwnersAsync())
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IUser>> GetAccountOwnersAsync(CancellationToken cancellationToken = default)
        {
            int count;
            var result = new List<IUser>();
            var pageNumber = 1;

            // Pages are numbered from 1 and requested at the inherited PageSize; a page shorter
            // than PageSize is taken as the last one, so with PageSize 50 and 120 owners the calls
            // return 50, 50 and 20 items and the loop stops after the third.
            do
            {
                var list = (await GetAccountOwnersAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = list.Count;

                result.AddRange(list);

                if (count == PageSize)
                    pageNumber++;
            } while (count == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        public IEnumerable<IUser> GetAccountOwners(int pageNumber, int pageSize)
        {
            return Task.Run(async () => await GetAccountOwnersAsync(pageNumber, pageSize))
                       .GetAwaiter()
                       .GetResult();
        }

        public async Task<IEnumerable<IUser>> GetAccountOwnersAsync(int pageNumber, int pageSize,
            CancellationToken cancellationToken = default)
        {
            var url = UriProvider.GetAccountOwnersUri(pageNumber, pageSize);
            return await GetAsync<User[]>(url, cancellationToken);
        }
    }
}
