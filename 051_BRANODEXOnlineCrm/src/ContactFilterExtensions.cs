using System;

namespace BRANODEX.Online.Crm {
    /// <summary>
    /// Provides the client oriented methods that can be used by the consumer of the API.
    /// </summary>
    public static class ContactFilterExtensions {
        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact id.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The contact id to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has an id and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean IdEquals(this IContact contact, Guid value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Plain Guid equality; an empty Guid matches a contact whose Id is also empty.
            return contact.Id == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same id
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has an id and its id equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean IdEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null; the check is then the Guid overload on the other
            // contact's Id.
            return IdEquals(contact, otherContact.Id);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's account id.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The account id to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has an account id and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean AccountIdEquals(this IContact contact, Guid value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // An empty Guid on both sides counts as a match.
            return contact.AccountId == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same account id
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has an account id and its account id equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean AccountIdEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null before the other contact's AccountId is compared.
            return AccountIdEquals(contact, otherContact.AccountId);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's person id.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The person id to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has a person id and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean PersonIdEquals(this IContact contact, Guid value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            return contact.PersonId == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same person
        /// id as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has a person id and its person id equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean PersonIdEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null before the other contact's PersonId is compared.
            return PersonIdEquals(contact, otherContact.PersonId);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's email address.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The email address to compare with.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has an email address and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean EmailEquals(this IContact contact, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Unlike the account filters, whitespace-only counts as empty here, so two contacts
            // with blank or missing emails match; " " equals null.
            if (String.IsNullOrWhiteSpace(contact.Email) && String.IsNullOrWhiteSpace(value)) return true;
            // Outside the blank case the strings are compared as stored, so surrounding spaces on
            // one side prevent a match.
            return String.Equals(contact.Email, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same email
        /// address as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has an email address and its email address equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean EmailEquals(this IContact contact, IContact otherContact, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Comparison mode is passed on, so the default case-insensitive rule also applies when
            // comparing two contacts.
            return EmailEquals(contact, otherContact.Email, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match against the contact's email address.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The email address to compare with.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has an email address and the result has a partial or exact match
        /// with the <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean EmailContains(this IContact contact, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // A blank email never contains anything; IsNullOrWhiteSpace already covers null, so
            // the second test adds nothing.
            if (String.IsNullOrWhiteSpace(contact.Email) || contact.Email is null) return false;
            // IndexOf throws ArgumentNullException when value is null, and an empty value matches
            // any non-blank email.
            return contact.Email.IndexOf(value, comparison) >= 0;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's common telephone
        /// number.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The common telephone number to compare with.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a common telephone number and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean CommonPhoneNumberEquals(this IContact contact, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Blank and missing numbers match each other; otherwise numbers are compared as stored
            // text, so differently formatted numbers do not match.
            if (String.IsNullOrWhiteSpace(contact.CommonPhoneNumber) && String.IsNullOrWhiteSpace(value)) return true;
            return String.Equals(contact.CommonPhoneNumber, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same common telephone
        /// number as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a common telephone number and its common telephone number
        /// equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean CommonPhoneNumberEquals(this IContact contact, IContact otherContact, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null; the other contact's number and the comparison mode
            // are passed on.
            return CommonPhoneNumberEquals(contact, otherContact.CommonPhoneNumber, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's direct telephone
        /// number.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The direct telephone number to compare with.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a direct telephone number and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DirectPhoneNumberEquals(this IContact contact, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Blank and missing numbers match each other; otherwise the stored text must match
            // under the comparison mode.
            if (String.IsNullOrWhiteSpace(contact.DirectPhoneNumber) && String.IsNullOrWhiteSpace(value)) return true;
            return String.Equals(contact.DirectPhoneNumber, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same direct telephone
        /// number as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a direct telephone number and its direct telephone number
        /// equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DirectPhoneNumberEquals(this IContact contact, IContact otherContact, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null; the other contact's number and the comparison mode
            // are passed on.
            return DirectPhoneNumberEquals(contact, otherContact.DirectPhoneNumber, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's fax number.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The fax number to compare with.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a fax number and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean FaxNumberEquals(this IContact contact, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Blank and missing fax numbers match each other; otherwise the stored text must
            // match.
            if (String.IsNullOrWhiteSpace(contact.FaxNumber) && String.IsNullOrWhiteSpace(value)) return true;
            return String.Equals(contact.FaxNumber, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same fax number as
        /// the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <param name="comparison">Search comparison mode.</param>
        /// <returns>
        /// <b>true</b> if the contact has a fax number and its fax number equals the provided
        /// contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean FaxNumberEquals(this IContact contact, IContact otherContact, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Both contacts must be non-null; the other contact's fax number and the comparison
            // mode are passed on.
            return FaxNumberEquals(contact, otherContact.FaxNumber, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's position id.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The position id to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has a position id and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean PositionIdEquals(this IContact contact, Guid? value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Nullable comparison: null equals null, and null never equals a Guid, so passing null
            // finds contacts without a position.
            return contact.PositionId == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same position id
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has a position id and its position id equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean PositionIdEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Two contacts that both have no position count as equal.
            return PositionIdEquals(contact, otherContact.PositionId);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's department id.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The department id to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has a department id and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DepartmentIdEquals(this IContact contact, Guid? value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Nullable comparison: null equals null, so passing null finds contacts without a
            // department.
            return contact.DepartmentId == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same department id
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has a department id and its department id equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DepartmentIdEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Two contacts that both have no department count as equal.
            return DepartmentIdEquals(contact, otherContact.DepartmentId);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's default.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The default to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has a default and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DefaultEquals(this IContact contact, Boolean value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Default is compared directly with the given Boolean.
            return contact.Default == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same default
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has a default and its default equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DefaultEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            return DefaultEquals(contact, otherContact.Default);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the contact's disabled state.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The disabled to compare with.</param>
        /// <returns>
        /// <b>true</b> if the contact has a disabled state and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DisabledEquals(this IContact contact, DateTimeOffset? value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // The exact disable timestamp must match, offset included in the DateTimeOffset
            // comparison; null matches only a contact that is not disabled.
            return contact.Disabled == value;
        }

        /// <summary>
        /// Determines whether a provided <paramref name="otherContact"/> has the same disabled state
        /// as the specified <paramref name="contact"/>.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="otherContact">The other contact that must be checked.</param>
        /// <returns>
        /// <b>true</b> if the contact has a disabled state and its disabled state equals the provided contact <paramref name="otherContact"/>; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DisabledEquals(this IContact contact, IContact otherContact) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            if (otherContact == null) throw new ArgumentNullException(nameof(otherContact));
            // Two contacts that are both enabled count as equal; two disabled at different moments
            // do not.
            return DisabledEquals(contact, otherContact.Disabled);
        }

        /// <summary>
        /// Determines whether the provided specified <paramref name="contact"/>'s state is disabled.
        /// </summary>
        /// <param name="contact">An instance of the from <see cref="IContact"/> interface.</param>
        /// <param name="value">The state to compare with.</param>
        /// <returns>
        /// <b>true</b> if the state matches the specified <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean DisabledEquals(this IContact contact, Boolean value) {
            if (contact == null) throw new ArgumentNullException(nameof(contact));
            // Any timestamp means disabled, so true finds disabled contacts and false finds
            // enabled ones, whatever the date.
            return contact.Disabled.HasValue == value;
        }
    }
}
