/*
 * Manages the link from a Persoon to a CRM person, which is held in the nullable CrmPersonId. A
 * link counts only when the id is non-null and not Guid.Empty. GetCrmPersonId throws in exactly
 * the cases where IsMapped returns false, so callers test IsMapped first.
 */
using System;
using BRANODEX.Domain;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal static class PersoonExtensions
    {
        public static bool IsMapped(this Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            // Null and Guid.Empty are both treated as not linked.
            if (persoon.CrmPersonId == null)
            {
                return false;
            }

            if (persoon.CrmPersonId == Guid.Empty)
            {
                return false;
            }

            return true;
        }

        public static bool IsNotMapped(this Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            return !persoon.IsMapped();
        }

        /// <summary>
        /// Clears the link and returns the same instance so that calls can be chained.
        /// </summary>
        public static Persoon RemoveMapping(this Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            persoon.CrmPersonId = null;

            return persoon;
        }

        public static Guid GetCrmPersonId(this Persoon persoon)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (persoon.CrmPersonId == null || persoon.CrmPersonId == Guid.Empty)
            {
                throw new InvalidOperationException(string.Format(ErrorMessages.PersonNotMapped, persoon));
            }

            return persoon.CrmPersonId.Value;
        }
    }
}
