using System;

namespace BRANODEX.Online.Crm {
    /// <summary>
    /// Provides the client oriented methods that can be used by the consumer of the API.
    /// </summary>
    public static class AccountFilterExtensions {
        /// <summary>
        /// Determines whether a particular account is of the specified <paramref name="value"/>.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The account state to compare with.</param>
        /// <returns><b>true</b> if the account is of the specified state; otherwise <b>false</b>.</returns>
        public static Boolean AccountStateEquals(this IAccount account, AccountState value) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // The stored state is an integer, so the enum is cast before comparing; an account
            // state with no matching enum member never equals any value.
            return account.AccountState == (Int32)value;
        }

        /// <summary>
        /// Determines whether a particular account is of the specified <paramref name="value"/>.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">If true, determines if account is active; otherwise, if it is archived.</param>
        /// <returns><b>true</b> if the account is of the specified state; otherwise <b>false</b>.</returns>
        public static Boolean AccountStateEquals(this IAccount account, Boolean value) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // True checks for Active and false for Archived; any third state makes both calls
            // return false.
            return value
                ? account.IsActive()
                : account.IsArchived();
        }

        /// <summary>
        /// Determines whether a specific account is <b>active</b>.
        /// </summary>
        /// <param name="account">The account that must be verified.</param>
        /// <returns>
        /// <b>true</b> if the specified <paramref name="account"/> is <b>active</b>; otherwise <b>false</b>.
        /// </returns>
        public static bool IsActive(this IAccount account) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            return account.AccountState == (Int32)AccountState.Active;
        }

        /// <summary>
        /// Determines whether a specific account is <b>archived</b>.
        /// </summary>
        /// <param name="account">The account that must be verified.</param>
        /// <returns>
        /// <b>true</b> if the specified <paramref name="account"/> is <b>archived</b>; otherwise <b>false</b>.
        /// </returns>
        public static bool IsArchived(this IAccount account) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            return account.AccountState == (Int32)AccountState.Archived;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the account's name.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean NameEquals(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // Null and empty count as the same, so an account with no name matches a null or empty
            // value; a whitespace-only name is not treated as empty here.
            if (String.IsNullOrEmpty(account.Name) && String.IsNullOrEmpty(value)) return true;
            return String.Equals(account.Name, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match against the account's name.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean NameContains(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // An account with no name never contains anything, even when value is empty.
            if (String.IsNullOrEmpty(account.Name)) return false;
            // IndexOf throws ArgumentNullException when value is null, and an empty value matches
            // any non-empty name.
            return account.Name.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the account's full name.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean FullNameEquals(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // Null and empty full names match each other, as in NameEquals.
            if (String.IsNullOrEmpty(account.FullName) && String.IsNullOrEmpty(value)) return true;
            return String.Equals(account.FullName, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match against the account's full name.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean FullNameContains(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            if (String.IsNullOrEmpty(account.FullName)) return false;
            return account.FullName.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the account's account number.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The account number to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has an account number and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean AccountNumberEquals(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // Null and empty account numbers match each other; a missing number therefore equals
            // an empty search value.
            if (String.IsNullOrEmpty(account.AccountNumber) && String.IsNullOrEmpty(value)) return true;
            return String.Equals(account.AccountNumber, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match against the account's account number.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The account number to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has an account number and the result has a partial or exact match
        /// with the <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean AccountNumberContains(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            if (String.IsNullOrEmpty(account.AccountNumber)) return false;
            // A null value throws from IndexOf; an empty value matches every account that has a
            // number.
            return account.AccountNumber.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches
        /// the account's chamber of commerce number.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The chamber of commerce number to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a chamber of commerce number and the result
        /// it matches the <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean ChamberOfCommerceNumberEquals(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // Null and empty chamber of commerce numbers match each other.
            if (String.IsNullOrEmpty(account.ChamberOfCommerceNumber) && String.IsNullOrEmpty(value)) return true;
            return String.Equals(account.ChamberOfCommerceNumber, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial
        /// or exact match against the account's chamber of commerce number.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The chamber of commerce number to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a chamber of commerce number and the result it has
        /// a partial or exact match with the <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean ChamberOfCommerceNumberContains(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            if (String.IsNullOrEmpty(account.ChamberOfCommerceNumber)) return false;
            // A null value throws from IndexOf; an empty value matches any non-empty number.
            return account.ChamberOfCommerceNumber.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the account's website.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The website to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a website and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean WebsiteEquals(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            // Null and empty websites match each other; the comparison is on the raw string, so
            // different spellings of the same address do not match.
            if (String.IsNullOrEmpty(account.Website) && String.IsNullOrEmpty(value)) return true;
            return String.Equals(account.Website, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match
        /// against the account's website.
        /// </summary>
        /// <param name="account">An instance of the from <see cref="IAccount"/> interface.</param>
        /// <param name="value">The website to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the account has a website and the result it has
        /// a partial or exact match with the <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean WebsiteContains(this IAccount account, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (account == null) throw new ArgumentNullException(nameof(account));
            if (String.IsNullOrEmpty(account.Website)) return false;
            // A null value throws from IndexOf; an empty value matches any non-empty website.
            return account.Website.IndexOf(value, comparison) >= 0;
        }
    }
}
