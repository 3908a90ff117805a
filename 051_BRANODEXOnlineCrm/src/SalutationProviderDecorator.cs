/*
 * Wraps an ISalutationProvider and passes each call to it unchanged, including paging arguments,
 * the salutation Id and the cancellation token. Subclasses can override single members while the
 * rest keep the inner behavior. Paging values are not checked here, so whatever the wrapped
 * provider does with them applies.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Represents the base abstraction used to implement a decorator over <see cref="ISalutationProvider"/>.
    /// </summary>
    public abstract class SalutationProviderDecorator : ISalutationProvider
    {
        /// <summary>
        /// Throws ArgumentNullException for a null provider, which lets every member use Provider
        /// without checking it.
        /// </summary>
        protected SalutationProviderDecorator(ISalutationProvider provider)
        {
            Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Read-only after construction; the same instance serves all six forwarding members.
        /// </summary>
        protected ISalutationProvider Provider { get; }

        /// <inheritdoc />
        public virtual IEnumerable<ISalutation> GetSalutations() => Provider.GetSalutations();

        /// <inheritdoc />
        public virtual Task<IEnumerable<ISalutation>> GetSalutationsAsync(CancellationToken cancellationToken = default) => Provider.GetSalutationsAsync(cancellationToken);

        /// <inheritdoc />
        public virtual IEnumerable<ISalutation> GetSalutations(int pageNumber, int pageSize) => Provider.GetSalutations(pageNumber, pageSize);

        /// <inheritdoc />
        public virtual Task<IEnumerable<ISalutation>> GetSalutationsAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) => Provider.GetSalutationsAsync(pageNumber, pageSize, cancellationToken);

        /// <inheritdoc />
        public virtual ISalutation GetSalutation(Guid salutationId) => Provider.GetSalutation(salutationId);

        /// <inheritdoc />
        public virtual Task<ISalutation> GetSalutationAsync(Guid salutationId, CancellationToken cancellationToken = default) => Provider.GetSalutationAsync(salutationId, cancellationToken);
    }
}
