/*
 * Provides string predicates over IUser for FirstName, MiddleName, LastName and UserName, each in
 * an Equals form and a Contains form. The Equals forms use string.Equals under the chosen
 * comparison, which defaults to OrdinalIgnoreCase, so null matches only null. The Contains forms
 * return false for a missing or empty field and otherwise search with IndexOf. Unlike the person
 * predicates, none of these compares two users with each other.
 */
namespace BRANODEX.Online.Crm
{
    using System;

    /// <summary>
    /// Defines native capabilities for member filters over <see cref="IUser"/>.
    /// </summary>
    public static class UserFilterExtensions
    {
        /// <summary>
        /// A null user throws ArgumentNullException instead of returning false, as in every method
        /// here.
        /// </summary>
        public static bool FirstNameEquals(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            return string.Equals(user.FirstName, value, comparison);
        }

        /// <summary>
        /// Example with the default comparison: FirstName "Anna" and value "NN" gives IndexOf 1, so
        /// the result is true. An empty search string matches any non-empty FirstName, because
        /// IndexOf returns 0 for it. A null search string throws from IndexOf once FirstName is
        /// non-empty.
        /// </summary>
        public static bool FirstNameContains(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            if (string.IsNullOrEmpty(user.FirstName))
            {
                return false;
            }

            return user.FirstName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Passing null selects users with a null MiddleName; an empty string does not match null.
        /// </summary>
        public static bool MiddleNameEquals(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            return string.Equals(user.MiddleName, value, comparison);
        }

        /// <summary>
        /// A missing or empty MiddleName never matches, not even an empty search string.
        /// </summary>
        public static bool MiddleNameContains(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            if (string.IsNullOrEmpty(user.MiddleName))
            {
                return false;
            }

            return user.MiddleName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Compares LastName as a whole string under the given comparison, with no trimming.
        /// </summary>
        public static bool LastNameEquals(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            return string.Equals(user.LastName, value, comparison);
        }

        /// <summary>
        /// Returns false for a missing LastName; otherwise it is a case-insensitive substring
        /// search by default.
        /// </summary>
        public static bool LastNameContains(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            if (string.IsNullOrEmpty(user.LastName))
            {
                return false;
            }

            return user.LastName.IndexOf(value, comparison) >= 0;
        }


        /// <summary>
        /// Whole-string match on UserName with no trimming, so surrounding spaces prevent a match;
        /// letter case is ignored by default.
        /// </summary>
        public static bool UserNameEquals(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            return string.Equals(user.UserName, value, comparison);
        }

        /// <summary>
        /// Returns false for a missing or empty UserName before searching, so a user without a
        /// UserName never matches any search text.
        /// </summary>
        public static bool UserNameContains(this IUser user, string value, StringComparison comparison = StringComparison.OrdinalIgnoreCase)
        {
            if (user == null)
            {
                throw new ArgumentNullException(nameof(user));
            }

            if (string.IsNullOrEmpty(user.UserName))
            {
                return false;
            }

            return user.UserName.IndexOf(value, comparison) >= 0;
        }
    }
}
