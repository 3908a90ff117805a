/*
 * Passes each ITitlesBeforeProvider call, with its paging arguments, Id and cancellation token,
 * unchanged to a wrapped provider. A subclass can override single members while the rest keep the
 * inner behavior. The list lookups and the single-item lookup share the name GetTitlesBefore and
 * differ only in parameters, so an override must use the intended signature.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.Online.Crm
{
    using System.Threading;
    using System.Threading.Tasks;

    /// <summary>
    /// Represents the base abstraction used to implement a decorator over <see cref="ITitlesBeforeProvider"/>.
    /// </summary>
    public abstract class TitlesBeforeProviderDecorator : ITitlesBeforeProvider
    {
        /// <summary>
        /// Throws ArgumentNullException for a null provider, so no forwarding member needs its own
        /// null check.
        /// </summary>
        protected TitlesBeforeProviderDecorator(ITitlesBeforeProvider provider)
        {
            Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        /// <summary>
        /// Read-only after construction; all six forwarding members call this same instance.
        /// </summary>
        protected ITitlesBeforeProvider Provider { get; }

        /// <inheritdoc />
        public virtual IEnumerable<ITitlesBefore> GetTitlesBefore() => Provider.GetTitlesBefore();

        /// <inheritdoc />
        public virtual Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(CancellationToken cancellationToken = default) => Provider.GetTitlesBeforeAsync(cancellationToken);

        /// <inheritdoc />
        public virtual IEnumerable<ITitlesBefore> GetTitlesBefore(int pageNumber, int pageSize) => Provider.GetTitlesBefore(pageNumber, pageSize);

        /// <inheritdoc />
        public virtual Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(int pageNumber, int pageSize, CancellationToken cancellationToken = default) => Provider.GetTitlesBeforeAsync(pageNumber, pageSize, cancellationToken);

        /// <inheritdoc />
        public virtual ITitlesBefore GetTitlesBefore(Guid titlesBeforeId) => Provider.GetTitlesBefore(titlesBeforeId);

        /// <inheritdoc />
        public virtual Task<ITitlesBefore> GetTitlesBeforeAsync(Guid titlesBeforeId, CancellationToken cancellationToken = default) => Provider.GetTitlesBeforeAsync(titlesBeforeId, cancellationToken);
    }
}
