/*
 * Wraps a CRM client in a CachedLookupCrmClient; every call builds a new wrapper around the given
 * client.
 */
using System;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    internal static class CrmClientExtensions
    {
        public static ICrmClient AsCachedClient(this ICrmClient client)
        {
            if (client is null)
            {
                throw new ArgumentNullException($"{nameof(client)}");
            }

            return new CachedLookupCrmClient(client);
        }
    }
}
