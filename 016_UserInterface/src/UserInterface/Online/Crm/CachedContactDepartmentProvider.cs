using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the contact departments that are available in the Online CRM environment.
    /// </summary>
    internal class CachedContactDepartmentProvider : ContactDepartmentProviderDecorator
    {
        /// <summary>
        /// Stays null until the first successful fetch. After that, the same sequence is returned
        /// every time for the lifetime of this instance.
        /// </summary>
        private IEnumerable<IContactDepartment> _contactDepartments;

        public CachedContactDepartmentProvider(IContactDepartmentProvider provider)
            : base(provider)
        {
        }

        /// <summary>
        /// Returns a list of contact departments.
        /// </summary>
        /// <returns>Returns a list of contact departments.</returns>
        public override IEnumerable<IContactDepartment> GetContactDepartments()
        {
            // The check and the assignment are not locked. Callers that run at the same time can
            // each fetch from the inner provider.
            if (_contactDepartments == null)
            {
                _contactDepartments = Provider.GetContactDepartments();
            }

            return _contactDepartments;
        }

        /// <summary>
        /// Returns a list of contact departments.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of contact departments.</returns>
        public override async Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(CancellationToken cancellationToken = default)
        {
            if (_contactDepartments == null)
            {
                // If the fetch is cancelled or fails, nothing is stored, so the next call tries
                // again.
                _contactDepartments = await Provider.GetContactDepartmentsAsync(cancellationToken);
            }

            return _contactDepartments;
        }

        /// <summary>
        /// Returns a contact department based on the contact department id.
        /// </summary>
        /// <param name="contactDepartmentId">The id of the contact department.</param>
        /// <returns>The contact department.</returns>
        public override IContactDepartment GetContactDepartment(Guid contactDepartmentId)
        {
            // An empty Guid is rejected before any fetch takes place. The exception is
            // ArgumentNullException, not ArgumentException.
            if (contactDepartmentId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(contactDepartmentId));
            }

            // ToArray copies the cached sequence before the search. Returns null when no
            // department has the given id.
            return GetContactDepartments().ToArray().FirstOrDefault(c => c.Id == contactDepartmentId);
        }

        /// <summary>
        /// Returns a contact department based on the contact department id.
        /// </summary>
        /// <param name="contactDepartmentId">The id of the contact department.</param>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>The contact department.</returns>
        public override async Task<IContactDepartment> GetContactDepartmentAsync(Guid contactDepartmentId, CancellationToken cancellationToken = default)
        {
            if (contactDepartmentId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(contactDepartmentId));
            }

            // Goes through the cached list, so only the first call reaches the service.
            return (await GetContactDepartmentsAsync(cancellationToken)).ToArray().FirstOrDefault(c => c.Id == contactDepartmentId);
        }
    }
}
