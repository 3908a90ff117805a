/*
 * Maps between a RelatieContactpersoon record and a CRM IContact, and turns an IContact into
 * strings for display. ToNewContact and Update both run MapContact. MapContact copies the contact
 * fields, resolves department and position by name through the providers and may stamp a disabled
 * time. ToNewContact starts from contactManager.NewContact(), while Update works on a clone. The
 * display helpers go the other way, turning stored ids back into names through the same providers,
 * and ToDisplayModel combines them with the person display helpers. A lookup that finds nothing
 * gives an empty string, except the account lookup, which throws.
 */
using System;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal static class ContactMapper
    {
        /// <summary>
        /// Builds a fresh contact and links it to the CRM person only when the Persoon already
        /// carries a CRM id; otherwise PersonId is left as NewContact produced it.
        /// </summary>
        public static IContact ToNewContact(this RelatieContactpersoon contactpersoon, IContactManager contactManager, IContactDepartmentProvider departmentProvider, IContactPositionProvider positionProvider, IPersonManager personManager, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (contactpersoon == null)
            {
                throw new ArgumentNullException("contactpersoon");
            }

            if (contactManager == null)
            {
                throw new ArgumentNullException("contactManager");
            }

            if (departmentProvider == null)
            {
                throw new ArgumentNullException("departmentProvider");
            }

            if (positionProvider == null)
            {
                throw new ArgumentNullException("positionProvider");
            }

            if (personManager == null)
            {
                throw new ArgumentNullException("personManager");
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException("titlesBeforeProvider");
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException("salutationProvider");
            }
            
            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException("titlesAfterProvider");
            }

            IContact contact = contactManager.NewContact();

            contact.MapContact(contactpersoon, departmentProvider, positionProvider);

            // IsMapped tests the same null and Guid.Empty conditions that GetCrmPersonId throws
            // on, so the call inside this branch cannot throw for that reason.
            if (contactpersoon.Persoon != null && contactpersoon.Persoon.IsMapped())
            {
                contact.PersonId = contactpersoon.Persoon.GetCrmPersonId();
            }

            return contact;
        }

        /// <summary>
        /// Position and department fall back to empty strings when they are missing. A missing
        /// account makes GetAccountDisplayName throw, so the whole call fails in that case.
        /// </summary>
        public static ContactDisplayViewModel ToDisplayModel(this IContact contact, IAccountProvider accountProvider, IContactDepartmentProvider contactDepartmentProvider, IContactPositionProvider contactPositionProvider, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (accountProvider == null)
            {
                throw new ArgumentNullException("accountProvider");
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException("contactDepartmentProvider");
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException("contactPositionProvider");
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException("titlesBeforeProvider");
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException("salutationProvider");
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException("titlesAfterProvider");
            }

            // Person is not fetched here, unlike GetDisplayName, so it must already be set on the
            // contact (GetDisplayName sets it when it can) or this throws.
            if (contact.Person == null)
            {
                throw new InvalidOperationException(ErrorMessages.ContactPersonMissing);
            }

            return new ContactDisplayViewModel
                       {
                           Id = contact.Id,
                           DisplayName = contact.Person.GetFullName(),
                           AccountDisplayName = contact.GetAccountDisplayName(accountProvider),
                           Position = contact.GetPositionDisplayName(contactPositionProvider),
                           Department = contact.GetDepartmentDisplayName(contactDepartmentProvider),
                           Email = contact.Email,
                           Gender = contact.Person.GetGenderDisplayName(),
                           TitlesBefore = contact.Person.GetTitlesBeforeDisplayName(titlesBeforeProvider),
                           Salutation = contact.Person.GetSalutationDisplayName(salutationProvider),
                           Initials = contact.Person.Initials,
                           FirstName = contact.Person.FirstName,
                           MiddleName = contact.Person.MiddleName,
                           LastName = contact.Person.LastName,
                           TitlesAfter = contact.Person.GetTitlesAfterDisplayName(titlesAfterProvider),
                           DateOfBirth = contact.Person.GetDateOfBirthDisplayName(),
                           DateOfDeath = contact.Person.GetDateOfDeathDisplayName()
                       };
        }

        /// <summary>
        /// Loads the person lazily. When contact.Person is null it is fetched by PersonId and
        /// stored on the contact, so later calls and ToDisplayModel see it. Returns null when no
        /// person can be found.
        /// </summary>
        public static string GetDisplayName(this IContact contact, IPersonProvider personProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (personProvider == null)
            {
                throw new ArgumentNullException("personProvider");
            }

            if (contact.Person == null)
            {
                IPerson person = personProvider.GetPerson(contact.PersonId);
                // A person that is not found is not stored, so the next call asks the provider
                // again.
                if (person != null)
                {
                    contact.Person = person;
                }
            }

            return contact.Person?.GetFullName();
        }

        /// <summary>
        /// Unlike the position and department helpers, an account id with no matching account is an
        /// error rather than an empty name.
        /// </summary>
        public static string GetAccountDisplayName(this IContact contact, IAccountProvider accountProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (accountProvider == null)
            {
                throw new ArgumentNullException("accountProvider");
            }

            IAccount account = accountProvider.GetAccount(contact.AccountId);
            if (account == null)
            {
                throw new InvalidOperationException(ErrorMessages.AccountNotFound);
            }

            return account.Name;
        }

        public static string GetPositionDisplayName(this IContact contact, IContactPositionProvider contactPositionProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException("contactPositionProvider");
            }

            // A null id and Guid.Empty both mean no position and give an empty string without
            // asking the provider.
            if (contact.PositionId == null || contact.PositionId == Guid.Empty)
            {
                return String.Empty;
            }

            IContactPosition position = contactPositionProvider.GetContactPosition(contact.PositionId.Value);
            // An id the provider does not know also gives an empty string rather than an error.
            if (position == null)
            {
                return String.Empty;
            }

            return position.Name;
        }

        public static string GetDepartmentDisplayName(this IContact contact, IContactDepartmentProvider contactDepartmentProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException("contactDepartmentProvider");
            }

            // Same rule as for position: null or Guid.Empty means no department.
            if (contact.DepartmentId == null || contact.DepartmentId == Guid.Empty)
            {
                return string.Empty;
            }

            IContactDepartment department = contactDepartmentProvider.GetContactDepartment(contact.DepartmentId.Value);
            if (department == null)
            {
                return string.Empty;
            }

            return department.Name;
        }

        /// <summary>
        /// Overwrites the contact's communication, department, position and default fields from
        /// contactpersoon on every call. AccountId is written only when the relatie has a CRM
        /// mapping, so an unmapped relatie leaves the earlier account in place.
        /// </summary>
        public static void MapContact(this IContact contact, RelatieContactpersoon contactpersoon, IContactDepartmentProvider contactDepartmentProvider, IContactPositionProvider contactPositionProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactpersoon == null)
            {
                throw new ArgumentNullException("contactpersoon");
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException("contactDepartmentProvider");
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException("contactPositionProvider");
            }

            if (contactpersoon.Relatie.IsMapped())
            {
                contact.AccountId = contactpersoon.Relatie.GetCrmAccountId();
            }

            // These four values are copied as they are, without the trimming and
            // whitespace-to-null rule that PersonMapper.MapPerson applies to person fields.
            contact.Email = contactpersoon.Email;
            contact.FaxNumber = contactpersoon.Fax;
            contact.DirectPhoneNumber = contactpersoon.TelefoonDirect;
            contact.CommonPhoneNumber = contactpersoon.TelefoonAlgemeen;
            // Department and position are resolved by name; a name with no match sets the id to
            // null and clears any earlier value.
            contact.MapDepartment(contactpersoon, contactDepartmentProvider);
            contact.MapPosition(contactpersoon, contactPositionProvider);
            contact.Default = contactpersoon.IsDefault;
            // Runs last and can only set Disabled, never clear it; see MapDisabled.
            contact.MapDisabled(contactpersoon);
        }

        /// <summary>
        /// Maps onto the object returned by Clone and returns that object, so the mapping does not
        /// write to the passed contact. contactpersoon is not checked here, but MapContact throws
        /// ArgumentNullException for it after the clone has been made.
        /// </summary>
        public static IContact Update(this IContact contact, RelatieContactpersoon contactpersoon, IContactDepartmentProvider contactDepartmentProvider, IContactPositionProvider contactPositionProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException("contactDepartmentProvider");
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException("contactPositionProvider");
            }

            var clone = (IContact) contact.Clone();

            clone.MapContact(contactpersoon, contactDepartmentProvider, contactPositionProvider);

            return clone;
        }

        private static void MapDepartment(this IContact contact, RelatieContactpersoon contactpersoon, IContactDepartmentProvider departmentProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactpersoon == null)
            {
                throw new ArgumentNullException("contactpersoon");
            }

            if (departmentProvider == null)
            {
                throw new ArgumentNullException("departmentProvider");
            }

            // Takes the first department whose Name equals Afdeling ignoring case, e.g. Afdeling
            // "sales" matches a department named "Sales"; with no match the null-conditional gives
            // null. A null Afdeling matches only a department whose Name is also null, because
            // string.Equals treats two nulls as equal.
            contact.DepartmentId = departmentProvider.GetContactDepartments().FirstOrDefault(c => string.Equals(c.Name, contactpersoon.Afdeling, StringComparison.OrdinalIgnoreCase))?.Id;
        }

        private static void MapPosition(this IContact contact, RelatieContactpersoon contactpersoon, IContactPositionProvider positionProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactpersoon == null)
            {
                throw new ArgumentNullException("contactpersoon");
            }

            if (positionProvider == null)
            {
                throw new ArgumentNullException("positionProvider");
            }

            // Same first-match, case-insensitive name lookup, here comparing Functie with the
            // position names; when two positions share a name the first one wins.
            contact.PositionId = positionProvider.GetContactPositions().FirstOrDefault(c => string.Equals(c.Name, contactpersoon.Functie, StringComparison.OrdinalIgnoreCase))?.Id;
        }

        private static void MapDisabled(this IContact contact, RelatieContactpersoon contactpersoon)
        {
            if (contact == null)
            {
                throw new ArgumentNullException("contact");
            }

            if (contactpersoon == null)
            {
                throw new ArgumentNullException("contactpersoon");
            }

            // Disabled is set only once. An existing timestamp is kept, and a contactpersoon that
            // is not IsVervallen leaves the field untouched, so a contact already disabled stays
            // disabled even after IsVervallen turns false.
            if (contact.Disabled != null || !contactpersoon.IsVervallen)
            {
                return;
            }

            // The timestamp is the local time at the moment of mapping, with its offset, not a
            // date taken from contactpersoon.
            contact.Disabled = DateTimeOffset.Now;
        }
    }
}
