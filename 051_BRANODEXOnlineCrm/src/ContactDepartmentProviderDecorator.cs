/*
 * Forwards each IContactDepartmentProvider call unchanged to a wrapped provider, so a subclass
 * overrides only the lookups it wants to change and the rest pass through. The wrapped instance is
 * fixed in the constructor and exposed to subclasses as Provider. Each virtual method calls the
 * same-named member on it with the same arguments, cancellation token included, and returns its
 * result or task as-is.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
namespace BRANODEX.Online.Crm {
    /// <summary>
    /// A decorator class for <see cref="IContactDepartmentProvider"/>.
    /// </summary>
    public abstract class ContactDepartmentProviderDecorator : IContactDepartmentProvider {
        protected ContactDepartmentProviderDecorator(IContactDepartmentProvider provider) {
            // Rejecting null here lets every forwarding method below call Provider without its own
            // null check.
            this.Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Gets the contact department provider that is being decorated.
        /// </summary>
        protected IContactDepartmentProvider Provider { get; }

        /// <inheritdoc/>
        public virtual IContactDepartment GetContactDepartment(Guid contactDepartmentId) {
            return this.Provider.GetContactDepartment(contactDepartmentId);
        }

        /// <inheritdoc/>
        public virtual Task<IContactDepartment> GetContactDepartmentAsync(Guid contactDepartmentId, CancellationToken cancellationToken = default) {
            // The inner task is returned without being awaited, so no async state machine is added
            // and the caller awaits the wrapped provider's own task.
            return this.Provider.GetContactDepartmentAsync(contactDepartmentId, cancellationToken);
        }

        /// <inheritdoc/>
        public virtual IEnumerable<IContactDepartment> GetContactDepartments() {
            return this.Provider.GetContactDepartments();
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(CancellationToken cancellationToken = default) {
            return this.Provider.GetContactDepartmentsAsync(cancellationToken);
        }

        /// <inheritdoc/>
        public virtual IEnumerable<IContactDepartment> GetContactDepartments(int pageNumber, int pageSize) {
            // Page number and size are passed on unchecked, so their valid range is whatever the
            // wrapped provider accepts.
            return this.Provider.GetContactDepartments(pageNumber, pageSize);
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<IContactDepartment>> GetContactDepartmentsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) {
            return this.Provider.GetContactDepartmentsAsync(pageNumber, pageSize, cancellationToken);
        }
    }
}
