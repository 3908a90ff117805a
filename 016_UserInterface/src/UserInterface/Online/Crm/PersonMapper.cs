/*
 * Converts a Persoon record into a CRM IPerson and turns an IPerson back into display strings.
 * ToNewPerson, ToPerson and Update differ only in which IPerson they fill: a new one from
 * personManager.NewPerson(), the existing one found by the Persoon's CRM id, or a clone of a given
 * person. All three then run MapPerson, which normalises the text fields and resolves gender,
 * salutation and titles into ids. The Get...DisplayName methods resolve those ids back into names
 * through the same providers. When mapping, a failed lookup stores null or Guid.Empty; when
 * displaying, it gives an empty string.
 */
using System;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm
{
    internal static class PersonMapper
    {
        /// <summary>
        /// persoon.CrmPersonId is neither read nor set here; the new person is only filled from the
        /// Persoon's fields.
        /// </summary>
        public static IPerson ToNewPerson(this Persoon persoon, IPersonManager personManager, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (personManager == null)
            {
                throw new ArgumentNullException("personManager");
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException("salutationProvider");
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException("titlesBeforeProvider");
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException("titlesAfterProvider");
            }

            IPerson person = personManager.NewPerson();

            person.MapPerson(persoon, titlesBeforeProvider, salutationProvider, titlesAfterProvider);

            return person;
        }

        /// <summary>
        /// Updates in place the CRM person that the Persoon is already linked to. The instance
        /// returned by personManager.GetPerson is changed and returned, whereas Update works on a
        /// clone.
        /// </summary>
        public static IPerson ToPerson(this Persoon persoon, IPersonManager personManager, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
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

            // Throws InvalidOperationException through PersoonExtensions.GetCrmPersonId when
            // persoon has no CRM id, before any lookup is made.
            Guid crmPersonId = persoon.GetCrmPersonId();

            IPerson currentPerson = personManager.GetPerson(crmPersonId);
            // A CRM id that the manager cannot resolve is also an error; the message is formatted
            // with persoon itself.
            if (currentPerson == null)
            {
                throw new InvalidOperationException(string.Format(ErrorMessages.PersonNotFound, persoon));
            }

            currentPerson.MapPerson(persoon, titlesBeforeProvider, salutationProvider, titlesAfterProvider);

            return currentPerson;
        }

        /// <summary>
        /// Maps onto the object returned by Clone, so the passed person is not the one written to;
        /// callers must use the returned value.
        /// </summary>
        public static IPerson Update(this IPerson person, Persoon persoon, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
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

            var clone = (IPerson) person.Clone();

            clone.MapPerson(persoon, titlesBeforeProvider, salutationProvider, titlesAfterProvider);

            return clone;
        }        

        /// <summary>
        /// MapPerson does not write MobilePhoneNumber or Instagram, so these show whatever the
        /// person already held. BirthPlace is written by MapPerson but is not part of this model.
        /// </summary>
        public static PersonDisplayViewModel ToDisplayModel(this IPerson person, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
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

            return new PersonDisplayViewModel
                       {
                           Id = person.Id,
                           DisplayName = person.GetDisplayName(),
                           Gender = person.GetGenderDisplayName(),
                           TitlesBefore = person.GetTitlesBeforeDisplayName(titlesBeforeProvider),
                           Salutation = person.GetSalutationDisplayName(salutationProvider),
                           Initials = person.Initials,
                           FirstName = person.FirstName,
                           MiddleName = person.MiddleName,
                           LastName = person.LastName,
                           TitlesAfter = person.GetTitlesAfterDisplayName(titlesAfterProvider),
                           DateOfBirth = person.GetDateOfBirthDisplayName(),
                           DateOfDeath = person.GetDateOfDeathDisplayName(),
                           Email = person.Email,
                           MobilePhoneNumber = person.MobilePhoneNumber,
                           Bsn = person.BSNNumber,
                           LinkedIn = person.LinkedIn,
                           Instagram = person.Instagram,
                           Facebook = person.Facebook,
                           Twitter = person.Twitter
                       };
        }

        /// <summary>
        /// Rewrites every mapped field from persoon on each call, so blank source values clear
        /// existing ones rather than keep them.
        /// </summary>
        public static void MapPerson(this IPerson person, Persoon persoon, ITitlesBeforeProvider titlesBeforeProvider, ISalutationProvider salutationProvider, ITitlesAfterProvider titlesAfterProvider)
        {
            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (person == null)
            {
                throw new ArgumentNullException("person");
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

            person.MapGender(persoon);
            person.MapSalutation(persoon, salutationProvider);

            // Each text field follows the same rule: null, empty or whitespace-only becomes null,
            // and anything else is trimmed. For example, "  Jansen " becomes "Jansen" and "   "
            // becomes null.
            person.Email = string.IsNullOrWhiteSpace(persoon.Email) ? null : persoon.Email.Trim();
            person.LastName = string.IsNullOrWhiteSpace(persoon.Achternaam) ? null : persoon.Achternaam.Trim();
            person.MiddleName = string.IsNullOrWhiteSpace(persoon.Tussenvoegsels) ? null : persoon.Tussenvoegsels.Trim();
            // FirstName comes from Roepnaam, while Voorletters fills Initials on the next line.
            person.FirstName = string.IsNullOrWhiteSpace(persoon.Roepnaam) ? null : persoon.Roepnaam.Trim();
            person.Initials = string.IsNullOrWhiteSpace(persoon.Voorletters) ? null : persoon.Voorletters.Trim();
            // Dates keep only their date part, so a time of day in the source is dropped, e.g.
            // 1980-03-03 14:30 becomes 1980-03-03 00:00; a missing date clears the target.
            person.DateOfBirth = persoon.Geboortedatum.HasValue ? persoon.Geboortedatum.Value.Date : (DateTime?)null;
            person.DateOfDeath = persoon.Overlijdensdatum.HasValue ? persoon.Overlijdensdatum.Value.Date : (DateTime?)null;
            person.BSNNumber = string.IsNullOrWhiteSpace(persoon.BSN) ? null : persoon.BSN.Trim();
            person.MapTitlesBefore(persoon, titlesBeforeProvider);
            person.MapTitlesAfter(persoon, titlesAfterProvider);
            person.BirthPlace = string.IsNullOrWhiteSpace(persoon.Geboorteplaats) ? null : persoon.Geboorteplaats.Trim();
            person.LinkedIn = string.IsNullOrWhiteSpace(persoon.LinkedIn) ? null : persoon.LinkedIn.Trim();
            person.Facebook = string.IsNullOrWhiteSpace(persoon.Facebook) ? null : persoon.Facebook.Trim();
            person.Twitter = string.IsNullOrWhiteSpace(persoon.Twitter) ? null : persoon.Twitter.Trim();
        }

        public static void MapGender(this IPerson person, Persoon persoon)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            // Only an explicit false gives Male and every other value of IsVrouw gives Female, so
            // this never leaves Gender null.
            person.Gender = (persoon.IsVrouw == false) ? (int?)Gender.Male : (int?)Gender.Female;
        }

        public static string GetDisplayName(this IPerson person)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            return person.GetFullName();
        }

        public static string GetGenderDisplayName(this IPerson person)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            // Gender is a nullable int. Null, or any value other than the two Gender members,
            // falls through to the unknown name, which MapGender itself never produces.
            switch (person.Gender)
            {
                case (int)Gender.Male: return BRANODEX.Online.Crm.Resources.DisplayNames.Gender_Male;
                case (int)Gender.Female: return BRANODEX.Online.Crm.Resources.DisplayNames.Gender_Female;
                default: return BRANODEX.Online.Crm.Resources.DisplayNames.Gender_Unknown;
            }            
        }

        public static void MapTitlesBefore(this IPerson person, Persoon persoon, ITitlesBeforeProvider titlesBeforeProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException("titlesBeforeProvider");
            }

            // Takes the first title whose Name equals Voorvoegsels ignoring case. A null
            // Voorvoegsels matches only a title whose Name is also null.
            ITitlesBefore titlesBefore = titlesBeforeProvider.GetTitlesBefore().FirstOrDefault(t => string.Equals(t.Name, persoon.Voorvoegsels, StringComparison.OrdinalIgnoreCase));

            // With no match, TitlesBeforeId is cleared to null.
            person.TitlesBeforeId = titlesBefore != null ? titlesBefore.Id : (Guid?)null;
        }

        public static string GetTitlesBeforeDisplayName(this IPerson person, ITitlesBeforeProvider titlesBeforeProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException("titlesBeforeProvider");
            }

            // Null and Guid.Empty both mean no title, and an id the provider cannot find also
            // gives an empty string.
            if (person.TitlesBeforeId == null || person.TitlesBeforeId == Guid.Empty)
            {
                return string.Empty;
            }

            ITitlesBefore titlesBefore = titlesBeforeProvider.GetTitlesBefore(person.TitlesBeforeId.Value);
            if (titlesBefore == null)
            {
                return string.Empty;
            }

            return titlesBefore.Name;
        }

        public static void MapSalutation(this IPerson person, Persoon persoon, ISalutationProvider salutationProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException("salutationProvider");
            }

            // Aanhef may be null; the null-conditional then compares with null, which matches only
            // a salutation whose Name is null.
            ISalutation salutation = salutationProvider.GetSalutations().FirstOrDefault(t => string.Equals(t.Name, persoon.Aanhef?.Naam, StringComparison.OrdinalIgnoreCase));

            // Unlike the title ids, a missing salutation is stored as Guid.Empty rather than null,
            // and GetSalutationDisplayName checks for exactly that value.
            person.SalutationId = salutation != null ? salutation.Id : Guid.Empty;
        }

        public static string GetSalutationDisplayName(this IPerson person, ISalutationProvider salutationProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException("salutationProvider");
            }

            // Guid.Empty is the no-salutation marker written by MapSalutation; an id the provider
            // does not know also gives an empty string below.
            if (person.SalutationId == Guid.Empty)
            {
                return string.Empty;
            }

            ISalutation salutation = salutationProvider.GetSalutation(person.SalutationId);
            if (salutation == null)
            {
                return string.Empty;
            }            

            return salutation.Name;
        }

        public static void MapTitlesAfter(this IPerson person, Persoon persoon, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (persoon == null)
            {
                throw new ArgumentNullException("persoon");
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException("titlesAfterProvider");
            }

            // Same case-insensitive, first-match lookup as MapTitlesBefore, comparing
            // Achtervoegsels with the title names; no match stores null.
            ITitlesAfter titlesAfter = titlesAfterProvider.GetTitlesAfter().FirstOrDefault(t => string.Equals(t.Name, persoon.Achtervoegsels, StringComparison.OrdinalIgnoreCase));

            person.TitlesAfterId = titlesAfter != null ? titlesAfter.Id : (Guid?)null;
        }

        public static string GetTitlesAfterDisplayName(this IPerson person, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException("titlesAfterProvider");
            }

            // Mirrors GetTitlesBeforeDisplayName: null, Guid.Empty or an unknown id all give an
            // empty string.
            if (person.TitlesAfterId == null || person.TitlesAfterId == Guid.Empty)
            {
                return string.Empty;
            }

            ITitlesAfter titlesAfter = titlesAfterProvider.GetTitlesAfter(person.TitlesAfterId.Value);
            if (titlesAfter == null)
            {
                return string.Empty;
            }

            return titlesAfter.Name;
        }

        public static string GetDateOfBirthDisplayName(this IPerson person)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            // The format writes out the month name in the current culture, e.g. 3 March 1980 under
            // an English culture. A missing date gives an empty string.
            return person.DateOfBirth == null ? string.Empty : person.DateOfBirth.Value.ToString("d MMMM yyyy");            
        }

        public static string GetDateOfDeathDisplayName(this IPerson person)
        {
            if (person == null)
            {
                throw new ArgumentNullException("person");
            }

            // Same format and empty-string rule as for the date of birth.
            return person.DateOfDeath == null ? string.Empty : person.DateOfDeath.Value.ToString("d MMMM yyyy");            
        }
    }
}
