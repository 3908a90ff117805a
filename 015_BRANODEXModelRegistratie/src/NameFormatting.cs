/*
 * Builds display names for PersoneelsLid and Persoon objects as extension methods. Both FullName
 * overloads build the name in the same order: a first part from Roepnaam, else Voorletters, else a
 * salutation, then Tussenvoegsels, then Achternaam, each trimmed and joined by single spaces. A
 * family name only counts when something remains after trimming spaces, question marks and
 * hyphens. HasFamilyName applies that test, and the PersoneelsLid overload returns NaamPersoneel
 * when it fails. The Persoon overload also appends Meisjesnaam.
 */
using System;

namespace BRANODEX.ModelRegistratie
{
    /// <summary>
    /// This class provides name formatting helpers for the entities in the metadata classes.
    /// </summary>
    public static class NameFormatting
    {
        /// <summary>
        /// Example: Roepnaam " Anna ", Tussenvoegsels "de", Achternaam "Vries " gives "Anna de
        /// Vries", because each part is trimmed before it is appended after a single space.
        /// </summary>
        public static string FullName(this PersoneelsLid employee)
        {
            if (employee == null)
            {
                throw new ArgumentNullException("employee");
            }

            // When Achternaam is null, blank or made only of spaces, question marks and hyphens,
            // the result is NaamPersoneel exactly as stored, untrimmed and possibly null.
            if (!employee.HasFamilyName())
            {
                return employee.NaamPersoneel;
            }

            string fullName = null;
            if (!string.IsNullOrWhiteSpace(employee.Roepnaam))
            {
                fullName = employee.Roepnaam.Trim();
            }
            else if (!string.IsNullOrWhiteSpace(employee.Voorletters))
            {
                fullName = employee.Voorletters.Trim();
            }
            else
            {
                // With neither Roepnaam nor Voorletters, Man_vrouw picks the salutation: 1 and 2
                // each have their own text, and any other value falls back to the combined form.
                switch (employee.Man_vrouw)
                {
                    case 1:
                        fullName = "De heer";
                        break;
                    case 2:
                        fullName = "Mevrouw";
                        break;
                    default:
                        fullName = "De heer/Mevrouw";
                        break;
                }
            }

            if (!string.IsNullOrWhiteSpace(employee.Tussenvoegsels))
            {
                fullName += " " + employee.Tussenvoegsels.Trim();
            }

            if (!string.IsNullOrWhiteSpace(employee.Achternaam) && employee.Achternaam.Trim(' ', '?', '-') != "")
            {
                fullName += " " + employee.Achternaam.Trim();
            }

            return fullName;
        }

        public static bool HasFamilyName(this PersoneelsLid employee)
        {
            if (employee == null)
            {
                throw new ArgumentNullException("employee");
            }

            // Example: Achternaam " -?- " is not whitespace-only, but trimming ' ', '?' and '-'
            // leaves "", so this returns false. The appended name elsewhere is trimmed of
            // whitespace only.
            return !string.IsNullOrWhiteSpace(employee.Achternaam) && employee.Achternaam.Trim(' ', '?', '-') != "";
        }

        public static string FullName(this Persoon person)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            string fullName = null;
            if (!string.IsNullOrWhiteSpace(person.Roepnaam))
            {
                fullName = person.Roepnaam.Trim();
            }
            else if (!string.IsNullOrWhiteSpace(person.Voorletters))
            {
                fullName = person.Voorletters.Trim();
            }
            else
            {
                // Persoon has no third case: IsVrouw false always yields "De heer".
                fullName = person.IsVrouw ? "Mevrouw" : "De heer";
            }

            if (!string.IsNullOrWhiteSpace(person.Tussenvoegsels))
            {
                fullName += " " + person.Tussenvoegsels.Trim();
            }

            if (!string.IsNullOrWhiteSpace(person.Achternaam) && person.Achternaam.Trim(' ', '?', '-') != "")
            {
                fullName += " " + person.Achternaam.Trim();
            }

            //check if 'Meisjesnaam' is not empty, add it to the string.
            if (!string.IsNullOrWhiteSpace(person.Meisjesnaam) && person.Meisjesnaam.Trim(' ', '?', '-') != "")
            {
                //if 'Achternaam' is not empty add '-' as separator, otherwise add a space.
                if (!string.IsNullOrWhiteSpace(person.Achternaam))
                {
                    // Example: Achternaam "Smit" with Meisjesnaam "Bakker" ends the name in
                    // "Smit-Bakker".
                    fullName += "-" + person.Meisjesnaam.Trim();
                }
                else
                {
                    fullName += " " + person.Meisjesnaam.Trim();
                }
            }

            return fullName;
        }
    }
}
