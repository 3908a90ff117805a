using System;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides extension methods for both <see cref="IPerson"/> and <see cref="Persoon"/> objects, e.g. returns <c>true</c>
    /// if the values of two objects are equal.
    /// </summary>
    internal static class PersonFilterExtensions
    {
        /// <summary>
        /// Checks if the initials of person and persoon are the same.
        /// </summary>
        public static bool InitialsEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // Null and empty count as the same value, so a person with no initials on either side
            // matches. Without this check, string.Equals would report null against "" as
            // different.
            if (string.IsNullOrEmpty(person.Initials) && string.IsNullOrEmpty(persoon.Voorletters))
            {
                return true;
            }
            // Only reached when at least one side has initials. A null compared with a non-empty
            // string is false under every comparison.
            return string.Equals(person.Initials, persoon.Voorletters, comparison);
        }

        /// <summary>
        /// Checks if the initials of person and contactpersoon are the same.
        /// </summary>
        public static bool InitialsEquals(this IPerson person, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }
            // A contact person with no Persoon is read as having no initials, so it matches a
            // local person without initials instead of throwing.
            if (string.IsNullOrEmpty(person.Initials) && string.IsNullOrEmpty(contactpersoon.Persoon?.Voorletters))
            {
                return true;
            }
            return string.Equals(person.Initials, contactpersoon.Persoon?.Voorletters, comparison);
        }

        /// <summary>
        /// Checks if the firstname of person and persoon are the same.
        /// </summary>
        public static bool FirstNameEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // The Roepnaam of the service record is compared against FirstName. Null and empty are
            // treated as equal, as in the other name checks.
            if (string.IsNullOrEmpty(person.FirstName) && string.IsNullOrEmpty(persoon?.Roepnaam))
            {
                return true;
            }
            return string.Equals(person.FirstName, persoon.Roepnaam, comparison);
        }

        /// <summary>
        /// Checks if the firstname of person and contactpersoon are the same.
        /// </summary>
        public static bool FirstNameEquals(this IPerson person, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }
            // A missing Persoon on the contact person counts as an empty Roepnaam.
            if (string.IsNullOrEmpty(person.FirstName) && string.IsNullOrEmpty(contactpersoon.Persoon?.Roepnaam))
            {
                return true;
            }
            return string.Equals(person.FirstName, contactpersoon.Persoon?.Roepnaam, comparison);
        }

        /// <summary>
        /// Checks if the middlename of person and persoon are the same.
        /// </summary>
        public static bool MiddleNameEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // Tussenvoegsels is compared against MiddleName. An empty value on both sides counts
            // as a match, so names without a middle part still compare equal.
            if (string.IsNullOrEmpty(person.MiddleName) && string.IsNullOrEmpty(persoon.Tussenvoegsels))
            {
                return true;
            }
            return string.Equals(person.MiddleName, persoon.Tussenvoegsels, comparison);
        }

        /// <summary>
        /// Checks if the middlename of person and contactpersoon are the same.
        /// </summary>
        public static bool MiddleNameEquals(this IPerson person, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }
            if (string.IsNullOrEmpty(person.MiddleName) && string.IsNullOrEmpty(contactpersoon.Persoon?.Tussenvoegsels))
            {
                return true;
            }
            return string.Equals(person.MiddleName, contactpersoon.Persoon?.Tussenvoegsels, comparison);
        }

        /// <summary>
        /// Checks if the lastname of person and persoon are the same.
        /// </summary>
        public static bool LastNameEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // An empty last name on both sides counts as a match, so two records without any last
            // name pass this step.
            if (string.IsNullOrEmpty(person.LastName) && string.IsNullOrEmpty(persoon.Achternaam))
            {
                return true;
            }
            return string.Equals(person.LastName, persoon.Achternaam, comparison);
        }

        /// <summary>
        /// Checks if the lastname of person and contactpersoon are the same.
        /// </summary>
        public static bool LastNameEquals(this IPerson person, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }
            if (string.IsNullOrEmpty(person.LastName) && string.IsNullOrEmpty(contactpersoon.Persoon?.Achternaam))
            {
                return true;
            }
            return string.Equals(person.LastName, contactpersoon.Persoon?.Achternaam, comparison);
        }

        /// <summary>
        /// Checks if the fullname of person and persoon are the same.
        /// </summary>
        public static bool FullNameEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }

            // The last name and middle name must both match. After that, a match on either the
            // first name or the initials is enough. For example, "J." with a different Roepnaam
            // still matches if the initials agree. The middle name check uses the default
            // comparison (OrdinalIgnoreCase), not the comparison passed in.
            return person.LastNameEquals(persoon, comparison) &&
                   person.MiddleNameEquals(persoon) &&
                   (person.FirstNameEquals(persoon, comparison) || person.InitialsEquals(persoon, comparison));
        }

        /// <summary>
        /// Checks if the fullname of person and contactpersoon are the same.
        /// </summary>
        public static bool FullNameEquals(this IPerson person, RelatieContactpersoon contactpersoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }

            // Uses the same rule as the Persoon overload. Here the name fields are read from
            // contactpersoon.Persoon, which may be null.
            return person.LastNameEquals(contactpersoon, comparison) &&
                   person.MiddleNameEquals(contactpersoon) &&
                   (person.FirstNameEquals(contactpersoon, comparison) || person.InitialsEquals(contactpersoon, comparison));
        }

        /// <summary>
        /// Checks if the e-mail of person and persoon are the same.
        /// </summary>
        public static bool EmailEquals(this IPerson person, Persoon persoon, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
            if (persoon == null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }
            // Unlike the name checks, there is no empty-equals-null rule here. A null Email never
            // matches an empty one.
            return string.Equals(person.Email, persoon.Email, comparison);
        }
    }
}
