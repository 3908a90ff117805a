using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of accounts.
    /// </summary>
    public interface IAccountProvider
    {
        /// <summary>
        /// Gets all accounts.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all accounts, excluding those 
        /// accounts that have been marked inactive.
        /// </returns>
        IEnumerable<IAccount> GetAccounts();

        /// <summary>
        /// Asynchronously gets all accounts.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// accounts, excluding those accounts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> GetAccountsAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available accounts.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of accounts where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of accounts per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IAccount> GetAccounts(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available accounts.
        /// </summary>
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
        /// The task result contains a page of accounts where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of accounts per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IAccount>> GetAccountsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified query.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified query, excluding those accounts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(string query);

        /// <summary>
        /// Asynchronously searches for accounts that match the specified query.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified query, excluding those accounts that have been 
        /// marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified filters.
        /// </summary>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified filter, excluding those accounts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(IDictionary<string, IEnumerable<string>> filters);

        /// <summary>
        /// Asynchronously searches for accounts that match the specified filters.
        /// </summary>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified filters, excluding those accounts that have been 
        /// marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(IDictionary<string, IEnumerable<string>> filters, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified query and filters.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified query and filters, excluding those accounts 
        /// that have been marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(string query, IDictionary<string, IEnumerable<string>> filters);

        /// <summary>
        /// Asynchronously searches for accounts that match the specified query and filters.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// accounts that match the specified query and filters, excluding those accounts 
        /// that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, IDictionary<string, IEnumerable<string>> filters, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified query.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of accounts that match the specified query, excluding those accounts that have been 
        /// marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(string query, int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously searches for accounts that match the specified query.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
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
        /// The task result contains a page of accounts that match the specified query, 
        /// excluding those accounts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified filters.
        /// </summary>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of accounts that match the specified filter, excluding those accounts 
        /// that have been marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously searches for accounts that match the specified filters.
        /// </summary>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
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
        /// The task result contains a page of accounts that match the specified filter, 
        /// excluding those accounts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Searches for accounts that match the specified query and filters.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
        /// </param>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of accounts that match the specified query and filters, 
        /// excluding those accounts that have been marked inactive.
        /// </returns>
        IEnumerable<IAccount> SearchAccounts(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize);

        /// <summary>
        /// Searches for accounts that match the specified query and filters.
        /// </summary>
        /// <param name="query">
        /// Expression that should be used as a query.
        /// </param>
        /// <param name="filters">
        /// The filters that should be used to filter accounts.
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
        /// The task result contains a page of accounts that match the specified query and filters, 
        /// excluding those accounts that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IAccount>> SearchAccountsAsync(string query, IDictionary<string, IEnumerable<string>> filters, int pageNumber, int pageSize, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets an account by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account to get.
        /// </param>
        /// <returns>
        /// The account that is related to the specified identifier, or null 
        /// if there is no account related to <paramref name="accountId"/>. 
        /// </returns>
        IAccount GetAccount(Guid accountId);

        /// <summary>
        /// Asynchronously gets an account by identifier.
        /// </summary>
        /// <param name="accountId">
        /// Identifier of the account to get.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains the account related to the specified identifier,
        /// or null if there is no account related to <paramref name="accountId"/>.
        /// </returns>
        Task<IAccount> GetAccountAsync(Guid accountId, CancellationToken cancellationToken = default);
    }
}
