/*
 * Compares a Rechtsvorm's Naam with a plain string, either exactly or as a substring, ignoring
 * letter case by default.
 */
using System;
using BRANODEX.Domain;

namespace UserInterface.Online.Crm
{
    internal static class RechtsvormFilterExtensions
    {
        public static bool NameEquals(this Rechtsvorm rechtsvorm, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (rechtsvorm is null)
            {
                throw new ArgumentNullException(nameof(rechtsvorm));
            }

            // A blank value never counts as equal, even when Naam is blank too, unlike the
            // ILegalForm overload that treats two blanks as equal.
            if (string.IsNullOrWhiteSpace(value))
            {
                return false;
            }
            
            return string.Equals(rechtsvorm.Naam, value, comparison);
        }

        public static bool NameContains(this Rechtsvorm rechtsvorm, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (rechtsvorm is null)
            {
                throw new ArgumentNullException(nameof(rechtsvorm));
            }

            if (string.IsNullOrWhiteSpace(rechtsvorm.Naam) || string.IsNullOrWhiteSpace(value))
            {
                return false;
            }

            // Substring test: for example, Naam "Alpha Beta" with value "beta" gives index 6 under
            // OrdinalIgnoreCase, and so true.
            return rechtsvorm.Naam.IndexOf(value, comparison) >= 0;
        }
    }
}
