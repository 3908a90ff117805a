using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Manages addresses that belong to accounts.
    /// </summary>
    public interface IAccountAddressManager : IAccountAddressProvider
    {
        /// <summary>
        /// Creates a new account address object which is not persisted (yet).
        /// </summary>
        /// <returns></returns>
        IAccountAddress NewAccountAddress();

        /// <summary>
        /// Creates a new account address object including the identifier of the account it belongs to.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the account address should belong to.
        /// </param>
        /// <returns>
        /// A new account address object with account identifier set to <paramref name="accountId"/>.
        /// </returns>
        IAccountAddress NewAccountAddress(Guid accountId);

        /// <summary>
        /// Creates an account address.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the account address should belong to.
        /// </param>
        /// <param name="accountAddress">
        /// The account address to create.
        /// </param>
        /// <returns>
        /// A <see cref="ICreateResult"/> that exposes the identifier of the account address that 
        /// was created.
        /// </returns>
        ICreateResult CreateAccountAddress(Guid accountId, IAccountAddress accountAddress);

        /// <summary>
        /// Asynchronously creates an account address.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the account address should belong to.
        /// </param>
        /// <param name="accountAddress">
        /// The account address to create.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an object that exposes the identifier of the account 
        /// address that was created.
        /// </returns>
        Task<ICreateResult> CreateAccountAddressAsync(Guid accountId, IAccountAddress accountAddress, CancellationToken cancellationToken = default);

        /// <summary>
        /// Updates the specified account address.
        /// </summary>
        /// <param name="accountAddress">
        /// The account address to update.
        /// </param>
        void UpdateAccountAddress(IAccountAddress accountAddress);

        /// <summary>
        /// Asynchronously updates the specified account address.
        /// </summary>
        /// <param name="accountAddress">
        /// The account address to update.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// </returns>
        Task UpdateAccountAddressAsync(IAccountAddress accountAddress, CancellationToken cancellationToken = default);
    }
}
