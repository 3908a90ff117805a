using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the titles after that are available in the Online CRM environment.
    /// </summary>
    internal class CachedTitlesAfterProvider : TitlesAfterProviderDecorator
    {
        /// <summary>
        /// Shared by the list methods and the id lookup methods. Whichever runs first fills it.
        /// </summary>
        private IEnumerable<ITitlesAfter> _titlesAfter;

        public CachedTitlesAfterProvider(ITitlesAfterProvider provider)
            : base(provider)
        {
        }

        /// <summary>
        /// Returns a list of titles after.
        /// </summary>
        /// <returns>Returns a list of titles after.</returns>
        public override IEnumerable<ITitlesAfter> GetTitlesAfter()
        {
            if (_titlesAfter == null)
            {
                _titlesAfter = Provider.GetTitlesAfter();
            }

            return _titlesAfter;
        }

        /// <summary>
        /// Returns a list of titles after.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of titles after.</returns>
        public override async Task<IEnumerable<ITitlesAfter>> GetTitlesAfterAsync(CancellationToken cancellationToken = default)
        {
            if (_titlesAfter == null)
            {
                _titlesAfter = await Provider.GetTitlesAfterAsync(cancellationToken);
            }

            return _titlesAfter;
        }

        /// <summary>
        /// Returns a titles after based on the titles after id.
        /// </summary>
        /// <param name="titlesAfterId">The id of the titles after.</param>
        /// <returns>The titles after.</returns>
        public override ITitlesAfter GetTitlesAfter(Guid titlesAfterId)
        {
            // Fills the cache directly, so a single id lookup loads the whole list once.
            if (_titlesAfter == null)
            {
                _titlesAfter = Provider.GetTitlesAfter();
            }

            // No guard against an empty Guid. Returns null when no entry has the id.
            return _titlesAfter.FirstOrDefault(s => s.Id == titlesAfterId);
        }

        /// <summary>
        /// Returns a titles after based on the titles after id.
        /// </summary>
        /// <param name="titlesAfterId">The id of the titles after.</param>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>The titles after.</returns>
        public override async Task<ITitlesAfter> GetTitlesAfterAsync(Guid titlesAfterId, CancellationToken cancellationToken = default)
        {
            if (_titlesAfter == null)
            {
                // A cancelled or failed fetch stores nothing, so a later call retries.
                _titlesAfter = await Provider.GetTitlesAfterAsync(cancellationToken);
            }

            return _titlesAfter.FirstOrDefault(s => s.Id == titlesAfterId);
        }
    }
}
