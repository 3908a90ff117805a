/*
 * Compares two IPerson objects property by property and reports them equal only when all twenty
 * listed properties match with ==. Because object.Equals(object) is an instance method, a call
 * written as person.Equals(other) binds to that method instead of this extension; call
 * PersonExtensions.Equals(person, other) to reach this comparison.
 */
using System;
using BRANODEX.Online.Crm;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Provides extension methods for <see cref="IPerson"/> objects.
    /// </summary>
    internal static class PersonExtensions
    {
        /// <summary>
        /// Performs a simple persons equality check.
        /// </summary>
        /// <param name="person">The person.</param>
        /// <param name="comparePerson">The person to compare against.</param>
        /// <returns><c>true</c> if the two persons have the same values; otherwise <c>false</c>.</returns>
        public static bool Equals(this IPerson person, IPerson comparePerson)
        {
            // A null person throws ArgumentNullException, but comparePerson is not checked, so
            // passing null there throws NullReferenceException at the first property read.
            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }
           
            // The string properties are compared with ==, which is ordinal and case-sensitive, so
            // e-mails that differ only in case count as different here, unlike EmailEquals, which
            // defaults to OrdinalIgnoreCase. The && chain stops at the first mismatch.
            return person.Gender == comparePerson.Gender &&
                   person.SalutationId == comparePerson.SalutationId &&
                   person.Email == comparePerson.Email &&
                   person.MobilePhoneNumber == comparePerson.MobilePhoneNumber &&
                   person.LastName == comparePerson.LastName &&
                   person.MiddleName == comparePerson.MiddleName &&
                   person.FirstName == comparePerson.FirstName &&
                   person.Initials == comparePerson.Initials &&
                   person.DateOfBirth == comparePerson.DateOfBirth &&
                   person.DateOfDeath == comparePerson.DateOfDeath &&
                   person.BSNNumber == comparePerson.BSNNumber &&                       
                   person.TitlesBeforeId == comparePerson.TitlesBeforeId &&
                   person.TitlesAfterId == comparePerson.TitlesAfterId &&
                   person.BirthPlace == comparePerson.BirthPlace &&
                   person.LinkedIn == comparePerson.LinkedIn &&
                   person.Instagram == comparePerson.Instagram &&
                   person.Facebook == comparePerson.Facebook &&
                   person.Twitter == comparePerson.Twitter &&
                   person.Status == comparePerson.Status &&
                   person.OwnerId == comparePerson.OwnerId;
        }
    }
}
