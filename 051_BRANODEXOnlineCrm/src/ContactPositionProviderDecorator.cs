/*
 * Passes every IContactPositionProvider lookup, single, full list or paged, sync or async,
 * straight through to a wrapped provider held in Provider. A subclass extends it and overrides
 * only the virtual methods whose behaviour should differ; the others keep delegating with
 * identical arguments and return the inner result untouched.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
namespace BRANODEX.Online.Crm {
    /// <summary>
    /// A decorator class for <see cref="IContactPositionProvider"/>.
    /// </summary>
    public abstract class ContactPositionProviderDecorator : IContactPositionProvider {
        protected ContactPositionProviderDecorator(IContactPositionProvider provider) {
            // A null provider fails at construction rather than at the first lookup.
            this.Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Gets the contact position provider that is being decorated.
        /// </summary>
        protected IContactPositionProvider Provider { get; }

        /// <inheritdoc/>
        public virtual IContactPosition GetContactPosition(Guid contactPositionId) {
            return this.Provider.GetContactPosition(contactPositionId);
        }

        /// <inheritdoc/>
        public virtual Task<IContactPosition> GetContactPositionAsync(Guid contactPositionId, CancellationToken cancellationToken = default) {
            // The cancellation token goes to the wrapped provider as given; this layer neither
            // checks nor replaces it.
            return this.Provider.GetContactPositionAsync(contactPositionId, cancellationToken);
        }

        /// <inheritdoc/>
        public virtual IEnumerable<IContactPosition> GetContactPositions() {
            return this.Provider.GetContactPositions();
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(CancellationToken cancellationToken = default) {
            return this.Provider.GetContactPositionsAsync(cancellationToken);
        }

        /// <inheritdoc/>
        public virtual IEnumerable<IContactPosition> GetContactPositions(int pageNumber, int pageSize) {
            // No paging arithmetic happens here: pageNumber and pageSize reach the wrapped
            // provider exactly as the caller gave them.
            return this.Provider.GetContactPositions(pageNumber, pageSize);
        }

        /// <inheritdoc/>
        public virtual Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) {
            return this.Provider.GetContactPositionsAsync(pageNumber, pageSize, cancellationToken);
        }
    }
}
