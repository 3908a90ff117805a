using System;

namespace BRANODEX.Online.Crm {
    /// <summary>
    /// Extensions on <see cref="ILegalForm"/>.
    /// </summary>
    public static class LegalFormFilterExtensions {
        /// <summary>
        /// Determines whether a provided <paramref name="value"/> matches the legal form's name.
        /// </summary>
        /// <param name="legalForm">An instance of the from <see cref="ILegalForm"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the legal form has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean NameEquals(this ILegalForm legalForm, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (legalForm == null) throw new ArgumentNullException(nameof(legalForm));
            // Blank and missing names match each other, whitespace-only included.
            if (String.IsNullOrWhiteSpace(legalForm.Name) && String.IsNullOrWhiteSpace(value)) return true;
            return String.Equals(legalForm.Name, value, comparison);
        }

        /// <summary>
        /// Determines whether a provided <paramref name="value"/> has a partial or exact match against the legal form's name.
        /// </summary>
        /// <param name="legalForm">An instance of the from <see cref="ILegalForm"/> interface.</param>
        /// <param name="value">The name to check.</param>
        /// <param name="comparison">The type of checking to perform.</param>
        /// <returns>
        /// <b>true</b> if the legal form has a name to check and the result it matches the
        /// <paramref name="value"/> value; otherwise <b>false</b>.
        /// </returns>
        public static Boolean NameContains(this ILegalForm legalForm, String value, StringComparison comparison = StringComparison.OrdinalIgnoreCase) {
            if (legalForm == null) throw new ArgumentNullException(nameof(legalForm));
            // Unlike the account version, a blank value returns false instead of matching every
            // name, and a null value cannot reach IndexOf.
            if (String.IsNullOrEmpty(legalForm.Name) || String.IsNullOrWhiteSpace(value)) return false;
            return legalForm.Name.IndexOf(value, comparison) >= 0;
        }
    }
}
