using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of contacts that belong to accounts.
    /// </summary>
    public interface IContactProvider
    {
        /// <summary>
        /// Gets all contacts of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all account contacts,
        /// excluding contacts that have been marked inactive.
        /// </returns>
        IEnumerable<IContact> GetContacts(Guid accountId, bool includePerson = default);

        /// <summary>
        /// Asynchronously gets all contacts of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// account contacts, excluding contacts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> GetContactsAsync(Guid accountId, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the contacts of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// A page of account contacts where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of account contacts per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IContact> GetContacts(Guid accountId, int pageNumber, int pageSize, bool includePerson = default);

        /// <summary>
        /// Gets a page of the contacts of the specified account.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains a page of contacts where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of contacts per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IContact>> GetContactsAsync(Guid accountId, int pageNumber, int pageSize, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a contact by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="contactId">
        /// Identifier of the contact to get.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// The contact that is related to the specified identifier, or null 
        /// if there is no contact related to <paramref name="contactId"/>. 
        /// </returns>
        IContact GetContact(Guid accountId, Guid contactId, bool includePerson = default);

        /// <summary>
        /// Asynchronously gets a contact by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="contactId">
        /// Identifier of the contact to get.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains the contact related to the specified identifier,
        /// or null if there is no contact related to <paramref name="contactId"/>.
        /// </returns>
        Task<IContact> GetContactAsync(Guid accountId, Guid contactId, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified query.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified query, excluding those contacts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, string query, bool includePerson = default);

        /// <summary>
        /// Asynchronously searches for contacts that match the specified query.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified query, excluding those contacts that have been 
        /// marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified filters, excluding those contacts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, IDictionary<string, IEnumerable<string>> filters, bool includePerson = default);

        /// <summary>
        /// Asynchronously searches for contacts that match the specified filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified filters, excluding those contacts that have been 
        /// marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, IDictionary<string, IEnumerable<string>> filters, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified query and filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified query and filters, excluding those contacts 
        /// that have been marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, string query, IDictionary<string, IEnumerable<string>> filters, bool includePerson = default);

        /// <summary>
        /// Asynchronously searches for contacts that match the specified query and filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// contacts that match the specified query and filters, excluding those contacts 
        /// that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query, IDictionary<string, IEnumerable<string>> filters, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified query.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// A page of contacts that match the specified query, excluding those contacts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, string query, int pageNumber, int pageSize, bool includePerson = default);

        /// <summary>
        /// Asynchronously searches for contacts that match the specified query.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains a page of contacts that match the specified query, 
        /// excluding those contacts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query, int pageNumber, int pageSize, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// A page of contacts that match the specified filter, excluding those contacts 
        /// that have been marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = default);

        /// <summary>
        /// Asynchronously searches for contacts that match the specified filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains a page of contacts that match the specified filter, 
        /// excluding those contacts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = default, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for contacts that match the specified query and filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <returns>
        /// A page of contacts that match the specified query and filters, 
        /// excluding those contacts that have been marked inactive.
        /// </returns>
        IEnumerable<IContact> SearchContacts(Guid accountId, string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = default);

        /// <summary>
        /// Searches for contacts that match the specified query and filters.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account that the contacts should belong to.
        /// </param>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter contacts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <param name="includePerson">
        /// A value indicating whether the person this contact refers to should also be retrieved.
        /// This is especially useful if you want to perform actions on the person this contact refers to afterwards.
        /// Default value is false.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains a page of contacts that match the specified query and filters, 
        /// excluding those contacts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContact>> SearchContactsAsync(Guid accountId, string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, bool includePerson = default, CancellationToken cancellationToken = default);
    }
}
