/*
 * Decides whether a RelatieContactpersoon is linked to a CRM contact through PmOnlineCrmContactId,
 * and reads that id. A null id and Guid.Empty both count as not linked, and IsNotMapped is the
 * exact negation of IsMapped. GetCrmContactId returns the id only for a linked record.
 */
using System;
using BRANODEX.Domain;

namespace UserInterface.Online.Crm
{
    internal static class RelatieContactpersoonExtensions
    {
        public static bool IsMapped(this RelatieContactpersoon contactpersoon)
        {
            if (contactpersoon is null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }

            return
                contactpersoon.PmOnlineCrmContactId != null &&
                contactpersoon.PmOnlineCrmContactId != Guid.Empty;
        }

        public static bool IsNotMapped(this RelatieContactpersoon contactpersoon)
        {
            if (contactpersoon is null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }

            return
                contactpersoon.PmOnlineCrmContactId == null ||
                contactpersoon.PmOnlineCrmContactId == Guid.Empty;
        }

        public static Guid GetCrmContactId(this RelatieContactpersoon contactpersoon)
        {
            if (contactpersoon is null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }

            // Uses the same test as IsNotMapped, so callers should check IsMapped first. A record
            // without a usable id throws ArgumentNullException instead of returning Guid.Empty.
            if (contactpersoon.PmOnlineCrmContactId is null || contactpersoon.PmOnlineCrmContactId == Guid.Empty)
            {
                throw new ArgumentNullException("Contactpersooon is niet gekoppeld aan een CRM contactpersoon");
            }

            return contactpersoon.PmOnlineCrmContactId.Value;
        }
    }
}
