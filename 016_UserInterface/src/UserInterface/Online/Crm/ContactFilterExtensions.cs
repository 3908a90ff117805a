/*
 * Compares a CRM contact's email with a RelatieContactpersoon's email, ignoring letter case by
 * default.
 */
using System;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    internal static class ContactFilterExtensions
    {
        public static bool EmailEquals(this IContact contact, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (contact is null)
            {
                throw new ArgumentNullException($"{nameof(contact)}");
            }

            if (contactpersoon is null)
            {
                throw new ArgumentNullException($"{nameof(contactpersoon)}");
            }

            var value = contactpersoon.Email;

            // string.Equals treats two null emails as equal, and a null against any non-null value
            // as different.
            return string.Equals(contact.Email, value, comparison);
        }
    }
}
