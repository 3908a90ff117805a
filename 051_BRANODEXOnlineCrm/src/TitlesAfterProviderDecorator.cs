/*
 * Passes each ITitlesAfterProvider call, with its paging arguments, Id and cancellation token,
 * unchanged to a wrapped provider. A subclass can override single members while the rest keep the
 * inner behavior. The list lookups and the single-item lookup share the name GetTitlesAfter and
 * differ only in parameters, so an override must use the intended signature.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Represents the base abstraction used to implement a decorator over <see cref="ITitlesAfterProvider"/>.
    /// </summary>
    public abstract class TitlesAfterProviderDecorator : ITitlesAfterProvider
    {
        /// <summary>
        /// Throws ArgumentNullException for a null provider, so no forwarding member needs its own
        /// null check.
        /// </summary>
        protected TitlesAfterProviderDecorator(ITitlesAfterProvider provider)
        {
            Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Read-only after construction; all six forwarding members call this same instance.
        /// </summary>
        protected ITitlesAfterProvider Provider { get; }

        /// <inheritdoc />
        public virtual IEnumerable<ITitlesAfter> GetTitlesAfter() => Provider.GetTitlesAfter();

        /// <inheritdoc />
        public virtual Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(CancellationToken cancellationToken = default) => Provider.GetTitlesAfterAsync(cancellationToken);

        /// <inheritdoc />
        public virtual IEnumerable<ITitlesAfter> GetTitlesAfter(int pageNumber, int pageSize) => Provider.GetTitlesAfter(pageNumber, pageSize);

        /// <inheritdoc />
        public virtual Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) => Provider.GetTitlesAfterAsync(pageNumber, pageSize, cancellationToken);

        /// <inheritdoc />
        public virtual ITitlesAfter GetTitlesAfter(Guid titlesAfterId) => Provider.GetTitlesAfter(titlesAfterId);

        /// <inheritdoc />
        public virtual Task<ITitlesAfter> GetTitlesAfterAsync(Guid titlesAfterId, CancellationToken cancellationToken = default) => Provider.GetTitlesAfterAsync(titlesAfterId, cancellationToken);
    }
}
