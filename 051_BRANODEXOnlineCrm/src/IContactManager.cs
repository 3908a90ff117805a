using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Manages contacts that belong to accounts.
    /// </summary>
    public interface IContactManager : IContactProvider
    {
        /// <summary>
        /// Creates a new contact object which is not persisted (yet).
        /// </summary>
        /// <returns></returns>
        IContact NewContact();

        /// <summary>
        /// Creates a new contact object including the identifier of the account it belongs to.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contact should belong to.
        /// </param>
        /// <returns>
        /// A new contact object with account identifier set to <paramref name="accountId"/>.
        /// </returns>
        IContact NewContact(Guid accountId);

        /// <summary>
        /// Creates a contact.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contact should belong to.
        /// </param>
        /// <param name="contact">
        /// The contact to create.
        /// </param>
        /// <returns>
        /// A <see cref="ICreateResult"/> that exposes the identifier of the contact that 
        /// was created.
        /// </returns>
        ICreateResult CreateContact(Guid accountId, IContact contact);

        /// <summary>
        /// Asynchronously creates a contact.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contact should belong to.
        /// </param>
        /// <param name="contact">
        /// The contact to create.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an object that exposes the identifier of the contact 
        /// that was created.
        /// </returns>
        Task<ICreateResult> CreateContactAsync(Guid accountId, IContact contact, CancellationToken cancellationToken = default);

        /// <summary>
        /// Updates the specified contact.
        /// </summary>
        /// <param name="contact">
        /// The contact to update.
        /// </param>
        void UpdateContact(IContact contact);

        /// <summary>
        /// Asynchronously updates the specified contact.
        /// </summary>
        /// <param name="contact">
        /// The contact to update.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// </returns>
        Task UpdateContactAsync(IContact contact, CancellationToken cancellationToken = default);
    }
}
