/*
 * Wraps another owner provider and keeps the first owner list it returns in memory, sharing that
 * one array between the synchronous and asynchronous calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    internal class CachedPersonOwnerProvider : PersonOwnerProviderDecorator
    {
        private IUser[] _personOwners;

        public CachedPersonOwnerProvider(IPersonOwnerProvider provider)
            : base(provider)
        {
        }

        public override IEnumerable<IUser> GetPersonOwners()
        {
            // Only a null field triggers a fetch. A failed fetch stores nothing and is retried on
            // the next call, while an empty result is cached as an empty array.
            if (_personOwners == null)
            {
                _personOwners = Provider.GetPersonOwners().ToArray();
            }

            return _personOwners;
        }

        public override async Task<IEnumerable<IUser>> GetPersonOwnersAsync(CancellationToken cancellationToken = default(CancellationToken))
        {
            if (_personOwners == null)
            {
                _personOwners = (await Provider.GetPersonOwnersAsync(cancellationToken)).ToArray();
            }

            return _personOwners;
        }
    }
}
