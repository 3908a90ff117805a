using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of account owners.
    /// </summary>
    public interface IAccountOwnerProvider
    {
        /// <summary>
        /// Gets all available account owners.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// available account owners, excluding those 
        /// owners that have been marked inactive.
        /// </returns>
        IEnumerable<IUser> GetAccountOwners();

        /// <summary>
        /// Asynchronously gets all available account owners.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// available account owners, excluding those 
        /// owners that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IUser>> GetAccountOwnersAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available account owners.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of account owners where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of account owners per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IUser> GetAccountOwners(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available account owners.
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
        /// The task result contains a page of account owners where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of account owners per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IUser>> GetAccountOwnersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);
    }
}
