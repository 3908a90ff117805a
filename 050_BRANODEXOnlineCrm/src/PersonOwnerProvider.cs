/*
 * Fetches the users who can own persons from the service through the base Client. The paged method
 * builds the request URI and issues one GET. The all-pages method calls it repeatedly from page 1
 * and collects the results until a short page arrives or cancellation is requested. The two
 * synchronous methods wrap the async ones and block until they finish.
 */
namespace BRANODEX.Online.Crm
{
    using System.Collections.Generic;
    using System.Linq;
    using System.Net.Http;
    using System.Threading;
    using System.Threading.Tasks;

    internal class PersonOwnerProvider : Client, IPersonOwnerProvider
    {
        #region Constructors

        /// <summary>
        /// The page size defaults to 50 and is handed to the base class. The all-pages loop reads
        /// it back through PageSize.
        /// </summary>
        public PersonOwnerProvider(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50) : base(httpClient, uriProvider, pageSize)
        {
        }

        #endregion

        #region Methods

        public IEnumerable<IUser> GetPersonOwners()
        {
            // The async call runs on the thread pool, and this thread blocks until it completes.
            // No cancellation token is passed.
            return Task.Run(async () => await GetPersonOwnersAsync()).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets person owner list from CRM Online.
        /// </summary>
        public async Task<IEnumerable<IUser>> GetPersonOwnersAsync(CancellationToken cancellationToken = default)
        {
            var result = new List<IUser>();

            // Pages are numbered from 1.
            var pageNumber = 1;
            int retrieved;

            do
            {
                // Each page is fetched with PageSize, not with a size chosen by the caller.
                var currentPersonOwners = (await GetPersonOwnersAsync(pageNumber, PageSize, cancellationToken)).ToList();

                retrieved = currentPersonOwners.Count;

                result.AddRange(currentPersonOwners);

                // Only a full page suggests that more may follow. With PageSize 50 and 112 owners,
                // the pages hold 50, 50 and 12, so three requests are made. With exactly 100
                // owners, a fourth request returns 0 and ends the loop.
                if (retrieved == PageSize)
                {
                    pageNumber++;
                }
            } while (retrieved == PageSize && !cancellationToken.IsCancellationRequested);

            return result;
        }

        /// <summary>
        /// Gets a page of person owner from CRM Online.
        /// </summary>
        public IEnumerable<IUser> GetPersonOwners(int pageNumber, int pageSize)
        {
            // Blocks on the async page call and passes no cancellation token.
            return Task.Run(async () => await GetPersonOwnersAsync(pageNumber, pageSize)).GetAwaiter().GetResult();
        }

        public async Task<IEnumerable<IUser>> GetPersonOwnersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default)
        {
            var uri = UriProvider.GetPersonOwnersUri(pageNumber, pageSize);

            // The reply is read as a User array and returned typed as IEnumerable of IUser.
            return await GetAsync<User[]>(uri, cancellationToken);
        }
        #endregion
    }
}
