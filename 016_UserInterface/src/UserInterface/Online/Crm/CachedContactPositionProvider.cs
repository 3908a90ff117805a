using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the contact positions that are available in the Online CRM environment.
    /// </summary>
    internal class CachedContactPositionProvider : ContactPositionProviderDecorator
    {
        /// <summary>
        /// Stays null until the first successful fetch. After that, the same sequence is returned
        /// every time.
        /// </summary>
        private IEnumerable<IContactPosition> _contactPositions;

        public CachedContactPositionProvider(IContactPositionProvider provider)
            : base(provider)
        {
        }

        /// <summary>
        /// Returns a list of contact positions.
        /// </summary>
        /// <returns>Returns a list of contact positions.</returns>
        public override IEnumerable<IContactPosition> GetContactPositions()
        {
            // The check is not locked. Calls made at the same time may each fetch from the inner
            // provider.
            if (_contactPositions == null)
            {
                _contactPositions = Provider.GetContactPositions();
            }

            return _contactPositions;
        }

        /// <summary>
        /// Returns a list of contact positions.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of contact positions.</returns>
        public override async Task<IEnumerable<IContactPosition>> GetContactPositionsAsync(CancellationToken cancellationToken = default)
        {
            if (_contactPositions == null)
            {
                // A cancelled or failed fetch leaves the cache empty, so the next call retries.
                _contactPositions = await Provider.GetContactPositionsAsync(cancellationToken);
            }

            return _contactPositions;
        }

        /// <summary>
        /// Returns a contact position based on the contact position id.
        /// </summary>
        /// <param name="contactPositionId">The id of the contact position.</param>
        /// <returns>The contact position.</returns>
        public override IContactPosition GetContactPosition(Guid contactPositionId)
        {
            // An empty Guid is rejected before any fetch takes place.
            if (contactPositionId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(contactPositionId));
            }

            // Returns null when no position has the given id.
            return GetContactPositions().ToArray().FirstOrDefault(c => c.Id == contactPositionId);
        }

        /// <summary>
        /// Returns a contact position based on the contact position id.
        /// </summary>
        /// <param name="contactPositionId">The id of the contact position.</param>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>The contact position.</returns>
        public override async Task<IContactPosition> GetContactPositionAsync(Guid contactPositionId, CancellationToken cancellationToken = default)
        {
            if (contactPositionId == Guid.Empty)
            {
                throw new ArgumentNullException(nameof(contactPositionId));
            }

            return (await GetContactPositionsAsync(cancellationToken)).ToArray().FirstOrDefault(c => c.Id == contactPositionId);
        }
    }
}
