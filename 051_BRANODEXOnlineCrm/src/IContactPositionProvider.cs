using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of contact positions.
    /// </summary>
    public interface IContactPositionProvider
    {
        /// <summary>
        /// Gets a contact position by identifier.
        /// </summary>
        /// <param name="contactPositionId">
        /// Identifier of the contact position to get.
        /// </param>
        /// <returns>
        /// The contact position that is related to the specified identifier, or null 
        /// if there is no contact position related to <paramref name="contactPositionId"/>. 
        /// </returns>
        IContactPosition GetContactPosition(Guid contactPositionId);

        /// <summary>
        /// Asynchronously gets a contact position by identifier.
        /// </summary>
        /// <param name="contactPositionId">
        /// Identifier of the contact position to get.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains the contact position related to the specified identifier,
        /// or null if there is no contact position related to <paramref name="contactPositionId"/>. 
        /// </returns>
        Task<IContactPosition> GetContactPositionAsync(Guid contactPositionId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all contact positions.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all contact positions, excluding those 
        /// contact positions that have been marked inactive.
        /// </returns>
        IEnumerable<IContactPosition> GetContactPositions();

        /// <summary>
        /// Asynchronously gets all contact positions.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// contact positions, excluding those contact positions 
        /// that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available contact positions.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of contact positions where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of contact positions per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IContactPosition> GetContactPositions(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available contact positions.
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
        /// The task result contains a page of contact positions where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of contact positions per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);
    }
}
