using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of addresses that belong to accounts.
    /// </summary>
    public interface IAccountAddressProvider
    {
        /// <summary>
        /// Gets all addresses of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the addresses should belong to.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all account addresses,
        /// excluding addresses that have been marked inactive.
        /// </returns>
        IEnumerable<IAccountAddress> GetAccountAddresses(Guid accountId);

        /// <summary>
        /// Asynchronously gets all addresses of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the addresses should belong to.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// account addresses, excluding addresses that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccountAddress>> GetAccountAddressesAsync(Guid accountId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the addresses of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the addresses should belong to.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of account addresses where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of account addresses per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IAccountAddress> GetAccountAddresses(Guid accountId, int pageNumber, int pageSize);

        /// <summary>
        /// Gets a page of the addresses of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the addresses should belong to.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains a page of addresses where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of addresses per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IAccountAddress>> GetAccountAddressesAsync(Guid accountId, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets an account address by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the account address belongs to.
        /// </param>
        /// <param name="accountAddressId">
        /// The identifier of the account address to get.
        /// </param>
        /// <returns>
        /// The account address that is related to the specified identifier, or null 
        /// if there is no account address related to <paramref name="accountAddressId"/>. 
        /// </returns>
        IAccountAddress GetAccountAddress(Guid accountId, Guid accountAddressId);

        /// <summary>
        /// Asynchronously gets an account address by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the account address belongs to.
        /// </param>
        /// <param name="accountAddressId">
        /// The identifier of the account address to get.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains the account address related to the specified identifier,
        /// or null if there is no account address related to <paramref name="accountAddressId"/>.
        /// </returns>
        Task<IAccountAddress> GetAccountAddressAsync(Guid accountId, Guid accountAddressId, CancellationToken cancellationToken = default);
    }
}
