/*
 * Provides true/false predicates over IPerson for use as filters, one family per field. Each
 * predicate compares one property of the person with either a supplied value or the same property
 * of a second person. The two-person overloads check both arguments and then call the value
 * overload, so each field's comparison rule is written only once. String fields compare with
 * string.Equals or IndexOf under a caller-chosen StringComparison, which defaults to
 * OrdinalIgnoreCase. Nullable Id and date fields treat a missing value as matching only null.
 * FullNameEquals combines the name predicates into a single match.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    /// <summary>
    /// Defines native capabilities for member filters over <see cref="IPerson"/>.
    /// </summary>
    public static class PersonFilterExtensions
    {
        /// <summary>
        /// Compares the person's Id with value using ==. A null person throws ArgumentNullException
        /// instead of returning false, as in every method of this class, so a filter must drop null
        /// entries before calling it.
        /// </summary>
        public static bool IdEquals(this IPerson person, Guid value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return person.Id == value;
        }

        /// <summary>
        /// Checks both arguments before reading otherPerson.Id, then reuses the Guid overload, so
        /// both overloads give the same answer for the same Id.
        /// </summary>
        public static bool IdEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return IdEquals(person, otherPerson.Id);
        }

        /// <summary>
        /// Compares Gender with a nullable int using lifted ==. A null value gives true only when
        /// person.Gender is itself null.
        /// </summary>
        public static bool GenderEquals(this IPerson person, int? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return person.Gender == value;
        }

        /// <summary>
        /// Reads otherPerson.Gender only after both null checks, then leaves the comparison to the
        /// int? overload.
        /// </summary>
        public static bool GenderEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return GenderEquals(person, otherPerson.Gender);
        }

        /// <summary>
        /// Because value is a non-nullable Guid, this overload cannot be used to ask whether a
        /// salutation is missing.
        /// </summary>
        public static bool SalutationIdEquals(this IPerson person, Guid value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return person.SalutationId == value;
        }

        /// <summary>
        /// Checks both arguments, then reuses the Guid overload with otherPerson.SalutationId.
        /// </summary>
        public static bool SalutationIdEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return SalutationIdEquals(person, otherPerson.SalutationId);
        }

        /// <summary>
        /// Treats a missing title as a state that can be matched. When person.TitlesBeforeId is
        /// null, the result is true only for a null value; otherwise the two Guid? values are
        /// compared, so a set Id never equals null. Example: null against null gives true, and null
        /// against any Guid gives false.
        /// </summary>
        public static bool TitlesBeforeIdEquals(this IPerson person, Guid? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (person.TitlesBeforeId == null)
            {
                return value == null;
            }

            return person.TitlesBeforeId == value;
        }

        /// <summary>
        /// Two people who both have no title before carry null, so they compare as equal through
        /// the nullable overload.
        /// </summary>
        public static bool TitlesBeforeIdEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return TitlesBeforeIdEquals(person, otherPerson.TitlesBeforeId);
        }

        /// <summary>
        /// string.Equals with the given comparison makes null match only null. With the default
        /// OrdinalIgnoreCase, "J.K." matches "j.k." but not "J. K.", since whitespace is not
        /// ignored.
        /// </summary>
        public static bool InitialsEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.Initials, value, comparison);
        }

        /// <summary>
        /// Forwards otherPerson.Initials together with the same comparison, so two people whose
        /// initials are both null count as equal.
        /// </summary>
        public static bool InitialsEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return InitialsEquals(person, otherPerson.Initials, comparison);
        }

        /// <summary>
        /// Tests for a substring of Initials. A null or empty Initials returns false before any
        /// search, even when value is empty. Otherwise an empty value is found at index 0, so an
        /// empty search matches every person who has initials. A null value reaches IndexOf only
        /// when Initials is non-empty, and there string.IndexOf throws ArgumentNullException.
        /// </summary>
        public static bool InitialsContains(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (string.IsNullOrEmpty(person.Initials))
            {
                return false;
            }

            // IndexOf returns -1 when the text is absent, so >= 0 means it was found at any
            // position. With the default comparison, "jk" is found in "AJK" at index 1.
            return person.Initials.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Applies the same equality rule as the initials check to FirstName.
        /// </summary>
        public static bool FirstNameEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.FirstName, value, comparison);
        }

        /// <summary>
        /// Forwards otherPerson.FirstName and the comparison after checking both arguments for
        /// null.
        /// </summary>
        public static bool FirstNameEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return FirstNameEquals(person, otherPerson.FirstName, comparison);
        }

        /// <summary>
        /// Example with the default comparison: FirstName "Johanna" and value "ANN" gives IndexOf
        /// 3, so the result is true. An empty FirstName returns false without searching.
        /// </summary>
        public static bool FirstNameContains(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (string.IsNullOrEmpty(person.FirstName))
            {
                return false;
            }

            return person.FirstName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Passing null matches a null MiddleName, but an empty string does not, because
        /// string.Equals treats null and empty as different.
        /// </summary>
        public static bool MiddleNameEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.MiddleName, value, comparison);
        }

        /// <summary>
        /// Two people without a middle name both hold null, so they match here.
        /// </summary>
        public static bool MiddleNameEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return MiddleNameEquals(person, otherPerson.MiddleName, comparison);
        }

        /// <summary>
        /// As in the other Contains checks, a missing MiddleName never matches, not even a search
        /// for the empty string.
        /// </summary>
        public static bool MiddleNameContains(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (string.IsNullOrEmpty(person.MiddleName))
            {
                return false;
            }

            return person.MiddleName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Compares LastName as a whole string, with no trimming, under the given comparison.
        /// </summary>
        public static bool LastNameEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.LastName, value, comparison);
        }

        /// <summary>
        /// Forwards otherPerson.LastName and the comparison after both null checks.
        /// </summary>
        public static bool LastNameEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return LastNameEquals(person, otherPerson.LastName, comparison);
        }

        /// <summary>
        /// Returns false for a missing LastName; otherwise "mit" with the default comparison is
        /// found in "SMITH" at index 1.
        /// </summary>
        public static bool LastNameContains(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (string.IsNullOrEmpty(person.LastName))
            {
                return false;
            }

            return person.LastName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Follows the same null rule as TitlesBeforeIdEquals: a null TitlesAfterId matches only a
        /// null value.
        /// </summary>
        public static bool TitlesAfterIdEquals(this IPerson person, Guid? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (person.TitlesAfterId == null)
            {
                return value == null;
            }

            return person.TitlesAfterId == value;
        }

        /// <summary>
        /// Checks both arguments, then compares through the Guid? overload, so two people without a
        /// title after are equal.
        /// </summary>
        public static bool TitlesAfterIdEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return TitlesAfterIdEquals(person, otherPerson.TitlesAfterId);
        }


        /// <summary>
        /// Matches when LastName and MiddleName both equal the given values and at least one of
        /// initials or firstName matches, so a person can be found by initials alone. Example with
        /// the default comparison: a person with Initials "J.", FirstName "John", MiddleName null
        /// and LastName "Smith", checked against "J.", "Jack", null, "SMITH", gives true. The last
        /// name matches ignoring case, both middle names are null, and the initials match even
        /// though the first name does not.
        /// </summary>
        public static bool FullNameEquals(this IPerson person, string initials, string firstName, string middleName, string lastName, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            // && and || short-circuit, so the middle name is checked only after the last name
            // matched, and the first name only after the initials failed. A null middleName
            // argument requires the person's MiddleName to be null as well.
            return LastNameEquals(person, lastName, comparison)
                && MiddleNameEquals(person, middleName, comparison)
                && (InitialsEquals(person, initials, comparison) || FirstNameEquals(person, firstName, comparison));
        }

        /// <summary>
        /// Applies the same rule field by field against otherPerson. When both people have null
        /// initials, the initials branch is already true, so their first names are never compared.
        /// </summary>
        public static bool FullNameEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return LastNameEquals(person, otherPerson, comparison)
                && MiddleNameEquals(person, otherPerson, comparison)
                && (InitialsEquals(person, otherPerson, comparison) || FirstNameEquals(person, otherPerson, comparison));
        }

        /// <summary>
        /// Compares the whole string without trimming, so surrounding spaces prevent a match. The
        /// default OrdinalIgnoreCase ignores letter case.
        /// </summary>
        public static bool EmailEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.Email, value, comparison);
        }

        /// <summary>
        /// Forwards otherPerson.Email, so two people without an email count as equal.
        /// </summary>
        public static bool EmailEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return EmailEquals(person, otherPerson.Email, comparison);
        }

        /// <summary>
        /// A null or empty Email returns false before searching. A non-empty Email with a null
        /// value makes IndexOf throw.
        /// </summary>
        public static bool EmailContains(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (string.IsNullOrEmpty(person.Email))
            {
                return false;
            }

            return person.Email.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Compares the number as plain text, so formatting differences such as spaces or a
        /// different prefix make otherwise identical numbers unequal.
        /// </summary>
        public static bool MobilePhoneNumberEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.MobilePhoneNumber, value, comparison);
        }

        public static bool MobilePhoneNumberEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return MobilePhoneNumberEquals(person, otherPerson.MobilePhoneNumber, comparison);
        }

        /// <summary>
        /// A null DateOfBirth matches only a null value. Otherwise DateTimeOffset equality compares
        /// instants: two values with different offsets for the same moment are equal, and the time
        /// of day must match too.
        /// </summary>
        public static bool DateOfBirthEquals(this IPerson person, DateTimeOffset? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (person.DateOfBirth == null)
            {
                return value == null;
            }

            return person.DateOfBirth == value;
        }

        /// <summary>
        /// Forwards otherPerson.DateOfBirth, so two people with no recorded birth date match.
        /// </summary>
        public static bool DateOfBirthEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return DateOfBirthEquals(person, otherPerson.DateOfBirth);
        }

        /// <summary>
        /// Whole-string equality on BirthPlace under the given comparison; null matches only null.
        /// </summary>
        public static bool BirthPlaceEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.BirthPlace, value, comparison);
        }

        public static bool BirthPlaceEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return BirthPlaceEquals(person, otherPerson.BirthPlace, comparison);
        }

        /// <summary>
        /// Follows the same null rule as DateOfBirthEquals: passing null selects people with no
        /// DateOfDeath.
        /// </summary>
        public static bool DateOfDeathEquals(this IPerson person, DateTimeOffset? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (person.DateOfDeath == null)
            {
                return value == null;
            }

            return person.DateOfDeath == value;
        }

        /// <summary>
        /// Checks both arguments, then compares DateOfDeath through the nullable overload.
        /// </summary>
        public static bool DateOfDeathEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return DateOfDeathEquals(person, otherPerson.DateOfDeath);
        }

        /// <summary>
        /// Compares the BSNNumber property as text under the given comparison. No normalization is
        /// done, so any difference in spacing or separators makes values unequal.
        /// </summary>
        public static bool BsnNumberEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.BSNNumber, value, comparison);
        }

        public static bool BsnNumberEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return BsnNumberEquals(person, otherPerson.BSNNumber, comparison);
        }

        /// <summary>
        /// The LinkedIn, Instagram, Facebook and Twitter checks all share one rule: whole-string
        /// equality under the given comparison, with null matching only null.
        /// </summary>
        public static bool LinkedInEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.LinkedIn, value, comparison);
        }

        public static bool LinkedInEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return LinkedInEquals(person, otherPerson.LinkedIn, comparison);
        }

        /// <summary>
        /// Same whole-string rule applied to Instagram.
        /// </summary>
        public static bool InstagramEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.Instagram, value, comparison);
        }

        public static bool InstagramEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return InstagramEquals(person, otherPerson.Instagram, comparison);
        }

        /// <summary>
        /// Same whole-string rule applied to Facebook.
        /// </summary>
        public static bool FacebookEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.Facebook, value, comparison);
        }

        public static bool FacebookEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return FacebookEquals(person, otherPerson.Facebook, comparison);
        }

        /// <summary>
        /// Same whole-string rule applied to Twitter.
        /// </summary>
        public static bool TwitterEquals(this IPerson person, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return string.Equals(person.Twitter, value, comparison);
        }

        public static bool TwitterEquals(this IPerson person, IPerson otherPerson, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return TwitterEquals(person, otherPerson.Twitter, comparison);
        }

        /// <summary>
        /// Requires an exact numeric match between Status and value.
        /// </summary>
        public static bool StatusEquals(this IPerson person, int value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            return person.Status == value;
        }

        /// <summary>
        /// Forwards otherPerson.Status after both null checks.
        /// </summary>
        public static bool StatusEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return StatusEquals(person, otherPerson.Status);
        }

        /// <summary>
        /// A null OwnerId matches only a null value, so passing null selects people without an
        /// owner. Otherwise the two Guid? values must be equal.
        /// </summary>
        public static bool OwnerIdEquals(this IPerson person, Guid? value)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (person.OwnerId == null)
            {
                return value == null;
            }

            return person.OwnerId == value;
        }

        /// <summary>
        /// Two people who both have no owner match through the nullable overload.
        /// </summary>
        public static bool OwnerIdEquals(this IPerson person, IPerson otherPerson)
        {
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (otherPerson == null)
            {
                throw new ArgumentNullException(nameof(otherPerson));
            }

            return OwnerIdEquals(person, otherPerson.OwnerId);
        }
    }
}
