using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides a means of managing accounts in CRM.
    /// </summary>
    /// <seealso cref="Client"/>
    /// <seealso cref="IAccountManager"/>
    internal sealed class AccountManager : Client, IAccountManager, IAccountProvider
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AccountManager"/> class.
        /// </summary>
        /// <param name="httpClient">The instance of the Hypertext Transfer Protocol (HTTP) client.</param>
        /// <param name="uriProvider">The provider of URIs.</param>
        /// <param name="pageSize">The page size to be used in requests.</param>
        public AccountManager(HttpClient httpClient, UriProvider uriProvider, int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        /// <summary>
        /// Gets all accounts in CRM.
        /// </summary>
        /// <returns>All accounts in CRM.</returns>
        public IEnumerable<IAccount> GetAccounts()
        {
            // Task.Run moves the async call to a pool thread, so blocking on it does not deadlock
            // a caller that holds a synchronization context.
            return Task.Run(async () =>
            {
                return await GetAccountsAsync();
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets all accounts in CRM.
        /// </summary>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>All accounts in CRM.</returns>
        public async Task<IEnumerable<IAccount>> GetAccountsAsync(CancellationToken cancellationToken = default(CancellationToken))
        {
            // Pages are fetched from 1 until one comes back shorter than PageSize: with PageSize
            // 50, pages of 50, 50 and 12 give 112 accounts in three calls.
            var result = new List<IAccount>();
            var pageNumber = 1;
            int count;
            do
            {
                // The page size here is always the instance's PageSize, not a value supplied by
                // the caller.
                var items = (await GetAccountsAsync(pageNumber, PageSize, cancellationToken)).ToList();
                count = items.Count;
                result.AddRange(items);

                // When the total is an exact multiple of PageSize, one extra request is made and
                // returns an empty page, which ends the loop.
                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// Gets range of accounts in CRM.
        /// </summary>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <returns>Range of accounts in CRM.</returns>
        public IEnumerable<IAccount> GetAccounts(int pageNumber, int pageSize)
        {
            return Task.Run(async () =>
            {
                return await GetAccountsAsync(pageNumber, pageSize);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets range of accounts in CRM.
        /// </summary>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Range of accounts in CRM.</returns>
        public async Task<IEnumerable<IAccount>> GetAccountsAsync(int pageNumber, int pageSize,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            // Page number and size are passed on without any range check.
            var uri = UriProvider.GetAccountsUri(pageNumber, pageSize);
            return await GetAsync<Account[]>(uri, cancellationToken);
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <remarks><em>If the result set is large then online retrieval may cause a deadlock on the client/server.
        /// Consider using asynchronous retrieval instead.</em></remarks>
        /// <returns>Collection of account instances that satisfy the query; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public IEnumerable<IAccount> SearchAccounts(string query)
        {
            // The query is checked before Task.Run, so the exception reaches the caller directly
            // rather than from inside the task.
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(query);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the query; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(string query,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            // The same paging rule as GetAccountsAsync applies: requests stop at the first page
            // shorter than PageSize.
            var result = new List<IAccount>();
            var pageNumber = 1;
            int count;
            do
            {
                var items = (await SearchAccountsAsync(query, pageNumber, PageSize, cancellationToken)).ToList();
                count = items.Count;
                result.AddRange(items);

                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// Searches for accounts in CRM using search filter.
        /// </summary>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <remarks><em>If the result set is large then online retrieval may cause a deadlock on the client/server.
        /// Consider using asynchronous retrieval instead.</em></remarks>
        /// <returns>Collection of account instances that satisfy the filter; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public IEnumerable<IAccount> SearchAccounts(IDictionary<string, IEnumerable<string>> filters)
        {
            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(filters);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search filter.
        /// </summary>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the filter; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(IDictionary<string, IEnumerable<string>> filters,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            // An empty filters dictionary passes this check; only null is rejected.
            var result = new List<IAccount>();
            var pageNumber = 1;
            int count;
            do
            {
                var items = (await SearchAccountsAsync(filters, pageNumber, PageSize, cancellationToken)).ToList();
                count = items.Count;
                result.AddRange(items);

                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria and search filter.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <remarks><em>If the result set is large then online retrieval may cause a deadlock on the client/server.
        /// Consider using asynchronous retrieval instead.</em></remarks>
        /// <returns>Collection of account instances that satisfy the query and filter; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public IEnumerable<IAccount> SearchAccounts(string query, IDictionary<string, IEnumerable<string>> filters)
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(query, filters);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria and search filter.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the query and filter; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, IDictionary<string, IEnumerable<string>> filters,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            // Both the query and the filters go into every page request, and paging stops on the
            // first short page.
            var result = new List<IAccount>();
            var pageNumber = 1;
            int count;
            do
            {
                var items = (await SearchAccountsAsync(query, filters, pageNumber, PageSize, cancellationToken))
                    .ToList();
                count = items.Count;
                result.AddRange(items);

                if (count == PageSize)
                {
                    pageNumber++;
                }
            }
            while (count == PageSize && !cancellationToken.IsCancellationRequested);
            return result;
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <returns>Collection of account instances that satisfy the query within the page range;
        /// if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public IEnumerable<IAccount> SearchAccounts(string query, int pageNumber, int pageSize)
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(query, pageNumber, pageSize);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria.
        /// </summary>
        /// <param name="query">The search query.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the query within the page range;
        /// if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, int pageNumber, int pageSize,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            // The query is given to UriProvider without any change; how it is encoded is decided
            // there.
            var uri = UriProvider.GetSearchAccountsUri(query, pageNumber, pageSize);
            return await GetAsync<Account[]>(uri, cancellationToken);
        }

        /// <summary>
        /// Searches for accounts in CRM using search filter.
        /// </summary>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <returns>Collection of account instances that satisfy the filter within the page range;
        /// if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public IEnumerable<IAccount> SearchAccounts(IDictionary<string, IEnumerable<string>> filters,
            int pageNumber, int pageSize)
        {
            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(filters, pageNumber, pageSize);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search filter.
        /// </summary>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the filter within the page range;
        /// if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(IDictionary<string, IEnumerable<string>> filters,
            int pageNumber, int pageSize, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            // Filters map each property to one or more values.
            var uri = UriProvider.GetSearchAccountsUri(filters, pageNumber, pageSize);
            return await GetAsync<Account[]>(uri, cancellationToken);
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria combined with search filter.
        /// </summary>
        /// <param name="query">The search query string.</param>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <returns>Collection of account instances that satisfy the combined search criteria and filter
        /// within the page range; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public IEnumerable<IAccount> SearchAccounts(string query,
            IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize)
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            return Task.Run(async () =>
            {
                return await SearchAccountsAsync(query, filters, pageNumber, pageSize);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Searches for accounts in CRM using search criteria combined with search filter.
        /// </summary>
        /// <param name="query">The search query string.</param>
        /// <param name="filters">The dictionary of search filters,
        /// where the key is <em>property</em>
        /// and the value is <em>properties value</em>, i.e.
        /// {"property", "propertyValue"}.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account instances that satisfy the combined search criteria and filter
        /// within the page range; if none found then empty collection.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<IEnumerable<IAccount>> SearchAccountsAsync(string query,
            IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }

            if (filters == null)
            {
                throw new ArgumentNullException(nameof(filters));
            }

            var uri = UriProvider.GetSearchAccountsUri(query, filters, pageNumber, pageSize);
            return await GetAsync<Account[]>(uri, cancellationToken);
        }

        /// <summary>
        /// Gets a single instance of account identified by unique identifier.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <returns>The account instance; if not found then <c>null</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public IAccount GetAccount(Guid accountId)
        {
            // Guid.Empty stands for a missing identifier and is rejected with
            // ArgumentNullException, the same as a null reference.
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            return Task.Run(async () =>
            {
                return await GetAccountAsync(accountId);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets a single instance of account identified by unique identifier.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>The account instance; if not found then <c>null</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<IAccount> GetAccountAsync(Guid accountId,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            var uri = UriProvider.GetAccountUri(accountId);
            // A single Account is deserialized here and handed back through the IAccount
            // interface.
            return await GetAsync<Account>(uri, cancellationToken);
        }

        /// <summary>
        /// Instantiates a new instance of the account.
        /// </summary>
        /// <returns>The account instance.</returns>
        public IAccount NewAccount()
        {
            // A new account is built on the client side only; nothing is sent to the server until
            // CreateAccount is called.
            return new Account();
        }

        /// <summary>
        /// Creates a new instance of account.
        /// </summary>
        /// <param name="account">Instance of account to create.</param>
        /// <returns>The result.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public ICreateResult CreateAccount(IAccount account)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            return Task.Run(async () =>
            {
                return await CreateAccountAsync(account);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Creates a new instance of account.
        /// </summary>
        /// <param name="account">Instance of account to create.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>The result.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public async Task<ICreateResult> CreateAccountAsync(IAccount account,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            // Validation runs before the URI is built or anything is sent, so an invalid account
            // never reaches the server.
            EnsureValid(account);

            var uri = UriProvider.GetCreateAccountUri();
            // The body is serialized as IAccount, and the response is read as a CreateResult.
            return await PostAsync<CreateResult, IAccount>(uri, account, cancellationToken);
        }

        /// <summary>
        /// Updates a single instance of account identified by unique identifier.
        /// </summary>
        /// <param name="account">The account.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public void UpdateAccount(IAccount account)
        {
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            // The update has no return value, but GetResult still rethrows any exception from the
            // async call.
            Task.Run(async () =>
            {
                await UpdateAccountAsync(account);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Updates a single instance of account identified by unique identifier.
        /// </summary>
        /// <param name="account">The account.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public Task UpdateAccountAsync(IAccount account, CancellationToken cancellationToken = default(CancellationToken))
        {
            // This method is not async, so these checks throw straight away instead of faulting
            // the returned task.
            if (account == null)
            {
                throw new ArgumentNullException(nameof(account));
            }

            EnsureValid(account);
            // The URI is built from account.Id; the Id is not checked here against Guid.Empty.
            var uri = UriProvider.GetUpdateAccountUri(account.Id);
            // The task is returned without being awaited, so errors from the PUT surface when the
            // caller awaits it.
            return PutAsync<IAccount>(uri, account, cancellationToken);
        }
    }
}
