using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides the salutations that are available in the Online CRM environment.
    /// </summary>
    internal class CachedSalutationProvider : SalutationProviderDecorator
    {
        /// <summary>
        /// Shared by the list methods and the lookup methods. A lookup can fill the cache for a
        /// later list call, and a list call can fill it for a later lookup.
        /// </summary>
        private IEnumerable<ISalutation> _salutations;

        public CachedSalutationProvider(ISalutationProvider provider)
            : base(provider)
        {
        }

        /// <summary>
        /// Returns a list of salutations.
        /// </summary>
        /// <returns>Returns a list of salutations.</returns>
        public override IEnumerable<ISalutation> GetSalutations()
        {
            if (_salutations == null)
            {
                _salutations = Provider.GetSalutations();
            }

            return _salutations;
        }

        /// <summary>
        /// Returns a list of salutations.
        /// </summary>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>Returns a list of salutations.</returns>
        public override async Task<IEnumerable<ISalutation>> GetSalutationsAsync(CancellationToken cancellationToken = default)
        {
            if (_salutations == null)
            {
                _salutations = await Provider.GetSalutationsAsync(cancellationToken);
            }

            return _salutations;
        }

        /// <summary>
        /// Returns a salutation based on the salutation id.
        /// </summary>
        /// <param name="salutationId">The id of the salutation.</param>
        /// <returns>The salutation.</returns>
        public override ISalutation GetSalutation(Guid salutationId)
        {
            // Fills the cache itself instead of calling GetSalutations, so an override of that
            // method is bypassed here.
            if (_salutations == null)
            {
                _salutations = Provider.GetSalutations();
            }

            // No guard against an empty Guid, unlike the department and position providers.
            // Returns null when nothing matches.
            return _salutations.FirstOrDefault(s => s.Id == salutationId);
        }

        /// <summary>
        /// Returns a salutation based on the salutation id.
        /// </summary>
        /// <param name="salutationId">The id of the salutation.</param>
        /// <param name="cancellationToken">The <see cref="CancellationToken"/>.</param>
        /// <returns>The salutation.</returns>
        public override async Task<ISalutation> GetSalutationAsync(Guid salutationId, CancellationToken cancellationToken = default)
        {
            if (_salutations == null)
            {
                // A cancelled or failed fetch leaves the cache null for the next call.
                _salutations = await Provider.GetSalutationsAsync(cancellationToken);
            }

            return _salutations.FirstOrDefault(s => s.Id == salutationId);
        }
    }
}
