using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Represents a source of legal forms.
    /// </summary>
    public interface ILegalFormProvider
    {
        /// <summary>
        /// Gets all legal forms.
        /// </summary>
        /// <returns>
        /// An <see cref="IEnumerable{T}"/> that contains all legal forms, excluding those 
        /// legal forms that have been marked inactive.
        /// </returns>
        IEnumerable<ILegalForm> GetLegalForms();

        /// <summary>
        /// Asynchronously gets all legal forms.
        /// </summary>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an <see cref="IEnumerable{T}"/> that contains all 
        /// legal forms, excluding those legal forms that have been marked inactive.
        /// </returns>
        Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(CancellationToken cancellationToken = default);

        /// <summary>
        /// Gets a page of the available legal forms.
        /// </summary>
        /// <param name="pageNumber">
        /// Page number (zero-based index) of the page.
        /// </param>
        /// <param name="pageSize">
        /// The maximum size of a single page.
        /// </param>
        /// <returns>
        /// A page of legal forms where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of legal forms per page equals <paramref name="pageSize"/>.
        /// </returns>
        IEnumerable<ILegalForm> GetLegalForms(int pageNumber, int pageSize);

        /// <summary>
        /// Asynchronously gets a page of the available legal forms.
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
        /// The task result contains a page of legal forms where page number equals <paramref name="pageNumber"/>
        /// and where the maximum number of legal forms per page equals <paramref name="pageSize"/>.
        /// </returns>
        Task<IEnumerable<ILegalForm>> GetLegalFormsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default);
    }
}
