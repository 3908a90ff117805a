using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the titles before that are available in the Online CRM environment.
    /// </summary>
    internal class CachedTitlesBeforeProvider : TitlesBeforeProviderDecorator
    {
        /// <summary>
        /// Shared by the list methods and the id lookup methods. Whichever runs first fills it.
        /// </summary>
        private IEnumerable<ITitlesBefore> _titlesBefore;

        public CachedTitlesBeforeProvider(ITitlesBeforeProvider provider)
            : base(provider)
        {
        }

        /// <summary>
        /// Returns a list of titles before.
        /// </summary>
        /// <returns>Returns a list of titles before.</returns>
        public override IEnumerable<ITitlesBefore> GetTitlesBefore()
        {
            if (_titlesBefore == null)
            {
                _titlesBefore = Provider.GetTitlesBefore();
            }

            return _titlesBefore;
        }

        /// <summary>
        /// Returns a list of titles before.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of titles before.</returns>
        public override async Task<IEnumerable<ITitlesBefore>> GetTitlesBeforeAsync(CancellationToken cancellationToken = default)
        {
            if (_titlesBefore == null)
            {
                _titlesBefore = await Provider.GetTitlesBeforeAsync(cancellationToken);
            }

            return _titlesBefore;
        }

        /// <summary>
        /// Returns a titles before based on the titles before id.
        /// </summary>
        /// <param name="titlesBeforeId">The id of the titles before.</param>
        /// <returns>The titles before.</returns>
        public override ITitlesBefore GetTitlesBefore(Guid titlesBeforeId)
        {
            // Fills the cache directly, so a single id lookup loads the whole list once.
            if (_titlesBefore == null)
            {
                _titlesBefore = Provider.GetTitlesBefore();
            }

            // No guard against an empty Guid. Returns null when no entry has the id.
            return _titlesBefore.FirstOrDefault(s => s.Id == titlesBeforeId);
        }

        /// <summary>
        /// Returns a titles before based on the titles before id.
        /// </summary>
        /// <param name="titlesBeforeId">The id of the titles before.</param>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>The titles before.</returns>
        public override async Task<ITitlesBefore> GetTitlesBeforeAsync(Guid titlesBeforeId, CancellationToken cancellationToken = default)
        {
            if (_titlesBefore == null)
            {
                // A cancelled or failed fetch stores nothing, so a later call retries.
                _titlesBefore = await Provider.GetTitlesBeforeAsync(cancellationToken);
            }

            return _titlesBefore.FirstOrDefault(s => s.Id == titlesBeforeId);
        }
    }
}
