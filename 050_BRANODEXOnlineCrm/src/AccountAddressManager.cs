using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides a means of managing account addresses in CRM.
    /// </summary>
    /// <seealso cref="Client"/>
    /// <seealso cref="IAccountAddressManager"/>
    internal class AccountAddressManager : Client, IAccountAddressManager, IAccountAddressProvider
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AccountAddressManager"/> class.
        /// </summary>
        /// <param name="httpClient">The instance of the Hypertext Transfer Protocol (HTTP) client.</param>
        /// <param name="uriProvider">The provider of URIs.</param>
        /// <param name="pageSize">The page size to be used in requests.</param>
        public AccountAddressManager(HttpClient httpClient, UriProvider uriProvider,
            int pageSize = 50)
            : base(httpClient, uriProvider, pageSize)
        {
        }

        /// <summary>
        /// Gets all addresses of the account in CRM.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <returns>Collection of account addresses in CRM.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/> is empty.</exception>
        public IEnumerable<IAccountAddress> GetAccountAddresses(Guid accountId)
        {
            // Guid.Empty is treated as a missing account identifier.
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            return Task.Run(async () =>
            {
                return await GetAccountAddressesAsync(accountId);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets all addresses of the account in CRM.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Collection of account addresses in CRM.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/> is empty.</exception>
        public async Task<IEnumerable<IAccountAddress>> GetAccountAddressesAsync(Guid accountId,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            // Addresses are gathered page by page until a page shorter than PageSize comes back;
            // cancellation between pages returns what was gathered so far.
            var result = new List<IAccountAddress>();
            var pageNumber = 1;
            int count;
            do
            {
                var items = (await GetAccountAddressesAsync(accountId, pageNumber, PageSize, cancellationToken)).ToList();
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
        /// Gets range of account addresses in CRM.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <returns>Range of account addresses in CRM.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/> is empty.</exception>
        public IEnumerable<IAccountAddress> GetAccountAddresses(Guid accountId, int pageNumber, int pageSize)
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            return Task.Run(async () =>
            {
                return await GetAccountAddressesAsync(accountId, pageNumber, pageSize);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets range of account addresses in CRM.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="pageNumber">The page number.</param>
        /// <param name="pageSize">The page size.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>Range of account addresses in CRM.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/> is empty.</exception>
        public async Task<IEnumerable<IAccountAddress>> GetAccountAddressesAsync(Guid accountId, int pageNumber, int pageSize,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            // Both the account and the page range go into the URI, so addresses are always fetched
            // through their owning account.
            var uri = UriProvider.GetAccountAddressesUri(accountId, pageNumber, pageSize);
            return await GetAsync<AccountAddress[]>(uri, cancellationToken);
        }

        /// <summary>
        /// Gets a single instance of account address by ID.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="accountAddressId">The account address identifier.</param>
        /// <returns>The account address instance; if not found then <c>null</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/>
        /// or <paramref name="accountAddressId"/>  is empty.</exception>
        public IAccountAddress GetAccountAddress(Guid accountId, Guid accountAddressId)
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            // Both identifiers are needed, because an address is looked up under its account.
            if (Guid.Empty.Equals(accountAddressId))
            {
                throw new ArgumentNullException(nameof(accountAddressId));
            }

            return Task.Run(async () =>
            {
                return await GetAccountAddressAsync(accountId, accountAddressId);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Gets a single instance of account address by unique identifier and its account identifier.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="accountAddressId">The account address identifier.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>The account address instance; if not found then <c>null</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/>
        /// or <paramref name="accountAddressId"/>  is empty.</exception>
        public async Task<IAccountAddress> GetAccountAddressAsync(Guid accountId, Guid accountAddressId,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            if (Guid.Empty.Equals(accountAddressId))
            {
                throw new ArgumentNullException(nameof(accountAddressId));
            }

            var uri = UriProvider.GetAccountAddressUri(accountId, accountAddressId);
            return await GetAsync<AccountAddress>(uri, cancellationToken);
        }

        /// <summary>
        /// Instantiates a new instance of the account address.
        /// </summary>
        /// <returns>The account address instance.</returns>
        public IAccountAddress NewAccountAddress()
        {
            // This overload leaves AccountId unset; UpdateAccountAddress later builds its URI from
            // AccountId.
            return new AccountAddress();
        }

        /// <summary>
        /// Instantiates a new instance of the account address.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <returns>The account address instance.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="accountId"/> is empty.</exception>
        public IAccountAddress NewAccountAddress(Guid accountId)
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            // Setting AccountId here gives the address the account identifier that
            // UpdateAccountAddress puts in its URI.
            return new AccountAddress { AccountId = accountId };
        }

        /// <summary>
        /// Creates a new instance of account address.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="accountAddress">Instance of account address to create.</param>
        /// <returns>The result.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public ICreateResult CreateAccountAddress(Guid accountId, IAccountAddress accountAddress)
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            if (accountAddress == null)
            {
                throw new ArgumentNullException(nameof(accountAddress));
            }

            return Task.Run(async () =>
            {
                return await CreateAccountAddressAsync(accountId, accountAddress);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Creates a new instance of account address.
        /// </summary>
        /// <param name="accountId">The account's identifier.</param>
        /// <param name="accountAddress">Instance of account address to create.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <returns>The result.</returns>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public async Task<ICreateResult> CreateAccountAddressAsync(Guid accountId, IAccountAddress accountAddress,
            CancellationToken cancellationToken = default(CancellationToken))
        {
            if (Guid.Empty.Equals(accountId))
            {
                throw new ArgumentNullException(nameof(accountId));
            }

            if (accountAddress == null)
            {
                throw new ArgumentNullException(nameof(accountAddress));
            }

            // Validation runs before any request is made.
            EnsureValid(accountAddress);

            // The create URI takes its account from the accountId argument, not from
            // accountAddress.AccountId, and the two are not compared.
            var uri = UriProvider.GetCreateAccountAddressUri(accountId);
            return await PostAsync<CreateResult, IAccountAddress>(uri, accountAddress, cancellationToken);
        }

        /// <summary>
        /// Updates a single instance of account address.
        /// </summary>
        /// <param name="accountAddress">The account address.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public void UpdateAccountAddress(IAccountAddress accountAddress)
        {
            if (accountAddress == null)
            {
                throw new ArgumentNullException(nameof(accountAddress));
            }

            Task.Run(async () =>
            {
                await UpdateAccountAddressAsync(accountAddress);
            }).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Updates a single instance of account address.
        /// </summary>
        /// <param name="accountAddress">The account address.</param>
        /// <param name="cancellationToken">A cancellation token that can be used by other objects or threads to receive
        /// notice of cancellation.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public Task UpdateAccountAddressAsync(IAccountAddress accountAddress, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (accountAddress == null)
            {
                throw new ArgumentNullException(nameof(accountAddress));
            }

            EnsureValid(accountAddress);

            // The update URI is built from AccountId and Id taken from the address itself, so both
            // must already be set on it.
            var uri = UriProvider.GetUpdateAccountAddressUri(accountAddress.AccountId, accountAddress.Id);
            // The task is returned without being awaited; the checks above throw at once, while
            // failures from the PUT appear when the task is awaited.
            return PutAsync<IAccountAddress>(uri, accountAddress, cancellationToken);
        }
    }
}
