using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of person owners.
    /// </summary>
    public interface IPersonOwnerProvider
    {
        /// <summary>
        /// Gets all available person owners.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all 
        /// available person owners, excluding those 
        /// owners that have been marked inactive.
        /// </returns>
        IEnumerable<IUser> GetPersonOwners();

        /// <summary>
        /// Asynchronously gets all available person owners.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// available person owners, excluding those 
        /// owners that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IUser>> GetPersonOwnersAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available person owners.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of person owners where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of person owners per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IUser> GetPersonOwners(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available person owners.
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
        /// The task result contains a page of person owners where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of person owners per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IUser>> GetPersonOwnersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);
    }
}
