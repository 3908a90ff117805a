using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Manages persons.
    /// </summary>
    public interface IPersonManager : IPersonProvider
    {
        /// <summary>
        /// Creates a new person object which is not persisted (yet).
        /// </summary>
        /// <returns>
        /// A new person object.
        /// </returns>
        IPerson NewPerson();

        /// <summary>
        /// Creates a person.
        /// </summary>
        /// <param name="person">
        /// The person to create.
        /// </param>
        /// <returns>
        /// A <see cref="ICreateResult"/> that exposes the identifier of the person that 
        /// was created.
        /// </returns>
        ICreateResult CreatePerson(IPerson person);

        /// <summary>
        /// Asynchronously creates a person.
        /// </summary>
        /// <param name="person">
        /// The person to create.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// The task result contains an object that exposes the identifier of the person 
        /// that was created.
        /// </returns>
        Task<ICreateResult> CreatePersonAsync(IPerson person, CancellationToken cancellationToken = default);

        /// <summary>
        /// Updates the specified person.
        /// </summary>
        /// <param name="person">
        /// The person to update.
        /// </param>
        void UpdatePerson(IPerson person);

        /// <summary>
        /// Asynchronously updates the specified person.
        /// </summary>
        /// <param name="person">
        /// The person to update.
        /// </param>
        /// <param name="cancellationToken">
        /// The token to monitor for cancellation requests.
        /// </param>
        /// <returns>
        /// A task that represents the asynchronous operation.
        /// </returns>
        Task UpdatePersonAsync(IPerson person, CancellationToken cancellationToken = default);
    }
}
