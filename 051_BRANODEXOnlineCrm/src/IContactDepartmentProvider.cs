using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of contact departments.
    /// </summary>
    public interface IContactDepartmentProvider
    {
        /// <summary>
        /// Gets a contact department by identifier.
        /// </summary>
        /// <param name="contactDepartmentId">
        /// Identifier of the contact department to get.
        /// </param>
        /// <returns>
        /// The contact department that is related to the specified identifier, or null 
        /// if there is no contact department related to <paramref name="contactDepartmentId"/>. 
        /// </returns>
        IContactDepartment GetContactDepartment(Guid contactDepartmentId);

        /// <summary>
        /// Asynchronously gets a contact department by identifier.
        /// </summary>
        /// <param name="contactDepartmentId">
        /// Identifier of the contact department to get.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains the contact department related to the specified identifier,
        /// or null if there is no contact department related to <paramref name="contactDepartmentId"/>.
        /// </returns>
        Task<IContactDepartment> GetContactDepartmentAsync(Guid contactDepartmentId, CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets all contact departments.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all contact departments, excluding those 
        /// contact departments that have been marked inactive.
        /// </returns>
        IEnumerable<IContactDepartment> GetContactDepartments();

        /// <summary>
        /// Asynchronously gets all contact departments.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// contact departments, excluding those 
        /// contact departments that have been marked inactive.
        /// </returns>
        Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available contact departments.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of contact departments where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of contact departments per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<IContactDepartment> GetContactDepartments(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available contact departments.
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
        /// The task result contains a page of contact departments where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of contact departments per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);
    }
}
