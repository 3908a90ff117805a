using System;
using System.Collections.Generic;
using System.Linq;

namespace BRANODEX.Online.Crm
{
    public static class PersonExtensions
    {
        /// <summary>
        /// Gets the first name, optional middle name, and last name of a specified person.
        /// </summary>
        /// <param name="person">The person who's full name must be returned.</param>
        /// <returns>
        /// The value of this instance of the person where the first name 
        /// value field is the first name (or the initials when there is no first name),
        /// the middle name value field is the optional middle name, and the last name
        /// value field is the last name.
        /// </returns>
        public static String GetFullName(this IPerson person)
        {
            if (person == null) throw new ArgumentNullException(nameof(person));
            // When every name part is null or empty the result is null, not an empty string.
            if (String.IsNullOrEmpty(person.Initials) && String.IsNullOrEmpty(person.FirstName)
                && String.IsNullOrEmpty(person.MiddleName) && String.IsNullOrEmpty(person.LastName)) return (null);
            // Parts are gathered in display order: first name or initials, then middle name, then
            // last name.
            var names = new List<String>();
            // Initials are used only when there is no first name, so both are never shown
            // together.
            if (!String.IsNullOrEmpty(person.FirstName)) names.Add(person.FirstName);
            else if (!String.IsNullOrEmpty(person.Initials)) names.Add(person.Initials);
            // Whitespace-only middle and last names are skipped, so they never produce doubled
            // spaces.
            if (!String.IsNullOrWhiteSpace(person.MiddleName)) names.Add(person.MiddleName);
            if (!String.IsNullOrWhiteSpace(person.LastName)) names.Add(person.LastName);
            // Example: first "Jan", middle "van", last "Berg" gives "Jan van Berg"; with no first
            // name and initials "J." it gives "J. van Berg". A person with only a whitespace last
            // name yields an empty string.
            return String.Join(" ", names);
        }
    }
}
