/*
 * Decides whether a Relatie is linked to a CRM account through PmOnlineCrmAccountId, and reads
 * that id; null and Guid.Empty both count as not linked.
 */
using System;
using BRANODEX.Domain;

namespace UserInterface.Online.Crm
{
    internal static class RelatieExtensions
    {
        public static bool IsMapped(this Relatie relatie)
        {
            if (relatie is null)
            {
                throw new ArgumentNullException(nameof(relatie));
            }

            return
                relatie.PmOnlineCrmAccountId != null &&
                relatie.PmOnlineCrmAccountId != Guid.Empty;
        }

        public static bool IsNotMapped(this Relatie relatie)
        {
            if (relatie is null)
            {
                throw new ArgumentNullException(nameof(relatie));
            }

            // Exact negation of IsMapped, so every Relatie is in exactly one of the two states.
            return relatie.PmOnlineCrmAccountId == null ||
                   relatie.PmOnlineCrmAccountId == Guid.Empty;
        }

        public static Guid GetCrmAccountId(this Relatie relatie)
        {
            if (relatie is null)
            {
                throw new ArgumentNullException(nameof(relatie));
            }

            // An unlinked Relatie throws InvalidOperationException, so Guid.Empty is never
            // returned as an account id.
            if (relatie.PmOnlineCrmAccountId is null || relatie.PmOnlineCrmAccountId == Guid.Empty)
            {
                throw new InvalidOperationException("Relatie is niet gekoppeld aan een CRM account");
            }

            return relatie.PmOnlineCrmAccountId.Value;
        }
    }
}
