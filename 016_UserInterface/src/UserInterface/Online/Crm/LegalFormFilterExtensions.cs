/*
 * Matches a CRM legal form against a Rechtsvorm by name, passing the Rechtsvorm's Naam on to the
 * string overloads of NameEquals and NameContains for ILegalForm.
 */
using System;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    internal static class LegalFormFilterExtensions
    {
        public static bool NameEquals(this ILegalForm legalForm, Rechtsvorm rechtsvorm, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (legalForm is null)
            {
                throw new ArgumentNullException($"{nameof(legalForm)}");
            }

            if (rechtsvorm is null)
            {
                throw new ArgumentNullException($"{nameof(rechtsvorm)}");
            }

            // Two blank names count as equal here, so a legal form and a Rechtsvorm that both lack
            // a name match.
            if (string.IsNullOrWhiteSpace(legalForm.Name) && string.IsNullOrWhiteSpace(rechtsvorm.Naam))
            {
                return true;
            }

            return legalForm.NameEquals(rechtsvorm.Naam, comparison);
        }

        public static bool NameContains(this ILegalForm legalForm, Rechtsvorm rechtsvorm, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (legalForm is null)
            {
                throw new ArgumentNullException($"{nameof(legalForm)}");
            }

            if (rechtsvorm is null)
            {
                throw new ArgumentNullException($"{nameof(rechtsvorm)}");
            }

            // Contains never matches on a missing name: a null or empty legal form name, or a
            // null, empty or whitespace Naam, gives false.
            if (string.IsNullOrEmpty(legalForm.Name) || string.IsNullOrWhiteSpace(rechtsvorm.Naam))
            {
                return false;
            }

            return legalForm.NameContains(rechtsvorm.Naam, comparison);
        }
    }
}
