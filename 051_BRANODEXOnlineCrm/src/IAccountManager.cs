using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Manages accounts.
    /// </summary>
    public interface IAccountManager : IAccountProvider
    {
        /// <summary>
        /// Creates a new account object which is not persisted (yet).
        /// </summary>
        /// <returns>
        /// A new account object.
        /// </returns>
        IAccount NewAccount();

        /// <summary>
        /// Creates an account.
        /// </summary>
        /// <param name="account">
        /// The account to create.
        /// </param>
        /// <returns>
        /// A <see cref="ICreateResult"/> that exposes the identifier of the account that 
        /// was created.
        /// </returns>
        ICreateResult CreateAccount(IAccount account);

        /// <summary>
        /// Asynchronously creates an account.
        /// </summary>
        /// <param name="account">
        /// The account to create.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an object that exposes the identifier of the 
        /// account that was created.
        /// </returns>
        Task<ICreateResult> CreateAccountAsync(IAccount account, CancellationToken cancellationToken = default);

        /// <summary>
        /// Updates the specified account.
        /// </summary>
        /// <param name="account">
        /// The account to update.
        /// </param>
        void UpdateAccount(IAccount account);

        /// <summary>
        /// Asynchronously updates the specified account.
        /// </summary>
        /// <param name="account">
        /// The account to update.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// </returns>
        Task UpdateAccountAsync(IAccount account, CancellationToken cancellationToken = default);
    }
}
