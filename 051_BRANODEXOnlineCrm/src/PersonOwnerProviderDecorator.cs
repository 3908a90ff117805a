/*
 * Forwards every IPersonOwnerProvider call, paged or not and sync or async, unchanged to a wrapped
 * provider. A subclass overrides only the calls it wants to change and keeps pass-through behavior
 * for the rest.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Represents the base abstraction used to implement a decorator over <see cref="IPersonOwnerProvider"/>.
    /// </summary>
    public abstract class PersonOwnerProviderDecorator : IPersonOwnerProvider
    {
        /// <summary>
        /// Rejects a null provider when the object is built, so every forwarding member can call
        /// Provider without a null check.
        /// </summary>
        protected PersonOwnerProviderDecorator(IPersonOwnerProvider provider)
        {
            Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Set only by the constructor; subclasses use it to reach the wrapped provider.
        /// </summary>
        protected IPersonOwnerProvider Provider { get; }

        /// <inheritdoc />
        public virtual IEnumerable<IUser> GetPersonOwners() => Provider.GetPersonOwners();

        /// <inheritdoc />
        public virtual Task<IEnumerable<IUser>> GetPersonOwnersAsync(CancellationToken cancellationToken = default) => Provider.GetPersonOwnersAsync(cancellationToken);

        /// <inheritdoc />
        public virtual IEnumerable<IUser> GetPersonOwners(int pageNumber, int pageSize) => Provider.GetPersonOwners(pageNumber, pageSize);

        /// <inheritdoc />
        public virtual Task<IEnumerable<IUser>> GetPersonOwnersAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) => Provider.GetPersonOwnersAsync(pageNumber, pageSize, cancellationToken);
    }
}
