/*
 * Copies a local Persoon record onto a CRM IPerson in one of two ways: MergeAllProperties copies
 * every mapped field, and MergeModifiedProperties copies only the fields that the Entity Framework
 * change tracker of the given Entities context marks as modified. HasModifiedPropertiesToMerge
 * checks the same ten properties, so a caller can skip the merge when nothing relevant changed.
 * Names, initials, dates and gender are assigned directly. The free-text salutation and the title
 * prefix and suffix are resolved to CRM ids through the provider interfaces. Salutation lookup
 * first tries an exact name match, then narrows candidates by heirs, gender, plural and honorific
 * words found by lowercase substring search.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity.Infrastructure;

using BRANODEX.Online.Crm;

namespace BRANODEX.Synchronization.PmOnline
{
    #region Namespaces

    #region BRANODEX.Domain

    using BRANODEX.Domain;

    #endregion BRANODEX.Domain

    #endregion Namespaces
    
    #region class PersoonExtension

    /// <summary>
    /// Holds no fields, so calls share no state; every word list used for matching is rebuilt
    /// inside each helper call.
    /// </summary>
    internal static class PersoonExtension
    {
        /// <summary>
        /// Only selects which word list ContainsGender searches; the CRM gender number is derived
        /// separately from IsVrouw.
        /// </summary>
        private enum GenderOptions
        {
            Male,
            Female
        }

        #region MergeAllProperties

        public static void MergeAllProperties(
            this Persoon persoon,
            IPerson person,
            ISalutationProvider salutationProvider,
            ITitlesBeforeProvider titlesBeforeProvider,
            ITitlesAfterProvider titlesAfterProvider)
        {
            if (persoon is null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }

            if (person is null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (salutationProvider is null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (titlesBeforeProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (titlesAfterProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            // The salutation text comes from the related Aanhef entity; when that navigation is
            // null the lookup receives null and SalutationId ends up as Guid.Empty.
            MapSalutation(person, persoon.Aanhef?.Naam, salutationProvider);
            MapTitlesBefore(person, persoon.Voorvoegsels, titlesBeforeProvider);
            person.FirstName = persoon.Roepnaam;
            person.Initials = persoon.Voorletters;
            person.MiddleName = persoon.Tussenvoegsels;
            person.LastName = persoon.Achternaam;
            MapTitlesAfter(person, persoon.Achtervoegsels, titlesAfterProvider);
            // The .Date call drops the time of day, so a value at 14:30 becomes midnight of the
            // same day; a null date stays null.
            person.DateOfBirth = persoon.Geboortedatum?.Date;
            person.DateOfDeath = persoon.Overlijdensdatum?.Date;
            // CRM gender is coded 2 for a woman and 1 otherwise, so a false IsVrouw always maps to
            // 1 and there is no unknown value.
            person.Gender = persoon.IsVrouw ? 2 : 1;
        }

        #endregion MergeAllProperties
        
        #region HasModifiedPropertiesToMerge

        /// <summary>
        /// Answers from the change tracker of dbContext, so dbContext must be the context tracking
        /// persoon. The list mirrors the checks in MergeModifiedProperties; a property added to one
        /// and not the other is either never merged or reported as changed without being copied.
        /// </summary>
        public static bool HasModifiedPropertiesToMerge(
            this Persoon persoon,
            Entities dbContext)
        {
            DbEntityEntry<Persoon> entry = dbContext.Entry(persoon);
            // The foreign key AanhefID stands in for the salutation, because entry.Property
            // addresses scalar properties; the merge then reads the text from the Aanhef
            // navigation.
            List<DbPropertyEntry> propertyEntries = new List<DbPropertyEntry>
            {
                entry.Property(p => p.AanhefID),
                entry.Property(p => p.Voorvoegsels),
                entry.Property(p => p.Roepnaam),
                entry.Property(p => p.Voorletters),
                entry.Property(p => p.Tussenvoegsels),
                entry.Property(p => p.Achternaam),
                entry.Property(p => p.Achtervoegsels),
                entry.Property(p => p.Geboortedatum),
                entry.Property(p => p.Overlijdensdatum),
                entry.Property(p => p.IsVrouw)
            };
            return propertyEntries.Any(p => p.IsModified);
        }

        #endregion HasModifiedPropertiesToMerge
        
        #region MergeModifiedProperties

        public static void MergeModifiedProperties(
            this Persoon persoon,
            IPerson person,
            Entities dbContext,
            ISalutationProvider salutationProvider,
            ITitlesBeforeProvider titlesBeforeProvider,
            ITitlesAfterProvider titlesAfterProvider)
        {
            if (persoon is null)
            {
                throw new ArgumentNullException(nameof(persoon));
            }

            if (person is null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (dbContext is null)
            {
                throw new ArgumentNullException(nameof(dbContext));
            }

            if (salutationProvider is null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (titlesBeforeProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (titlesAfterProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            // IsModified reflects the tracker state at the moment of the call, so this must run
            // before SaveChanges resets the entity to unchanged. Fields that are not flagged keep
            // whatever value the CRM person already has.
            DbEntityEntry<Persoon> entry = dbContext.Entry(persoon);
            // The tracked signal is the AanhefID key, but the value passed on is the name read
            // through the Aanhef navigation.
            if (entry.Property(p => p.AanhefID).IsModified)
            {
                MapSalutation(person, persoon.Aanhef?.Naam, salutationProvider);
            }

            if (entry.Property(p => p.Voorvoegsels).IsModified)
            {
                MapTitlesBefore(person, persoon.Voorvoegsels, titlesBeforeProvider);
            }

            if (entry.Property(p => p.Roepnaam).IsModified)
            {
                person.FirstName = persoon.Roepnaam;
            }

            if (entry.Property(p => p.Voorletters).IsModified)
            {
                person.Initials = persoon.Voorletters;
            }

            if (entry.Property(p => p.Tussenvoegsels).IsModified)
            {
                person.MiddleName = persoon.Tussenvoegsels;
            }

            if (entry.Property(p => p.Achternaam).IsModified)
            {
                person.LastName = persoon.Achternaam;
            }

            if (entry.Property(p => p.Achtervoegsels).IsModified)
            {
                MapTitlesAfter(person, persoon.Achtervoegsels, titlesAfterProvider);
            }

            if (entry.Property(p => p.Geboortedatum).IsModified)
            {
                person.DateOfBirth = persoon.Geboortedatum?.Date;
            }

            if (entry.Property(p => p.Overlijdensdatum).IsModified)
            {
                person.DateOfDeath = persoon.Overlijdensdatum?.Date;
            }

            // Uses the same 2 for woman and 1 otherwise coding as MergeAllProperties.
            if (entry.Property(p => p.IsVrouw).IsModified)
            {
                person.Gender = persoon.IsVrouw ? 2 : 1;
            }
        }

        #endregion MergeModifiedProperties

        #region GetSalutationId
        
        /// <summary>
        /// Returns the same person so that calls can be chained; the matching itself happens in
        /// GetSalutationId.
        /// </summary>
        public static IPerson MapSalutation(this IPerson person, string aanhef, ISalutationProvider salutationProvider)
        {
            if (person is null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (salutationProvider is null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            Guid? salutationId = GetSalutationId(aanhef, salutationProvider);
            // A null or unmatched salutation is stored as Guid.Empty, not null. The title ids, by
            // contrast, become null when nothing matches.
            person.SalutationId = salutationId.HasValue ? salutationId.GetValueOrDefault() : Guid.Empty;
            return person;
        }

        /// <summary>
        /// Looks up the prefix among the provider's title names, ignoring case, and stores the Id
        /// of the first match in provider order.
        /// </summary>
        public static IPerson MapTitlesBefore(this IPerson person, string voorvoegsels, ITitlesBeforeProvider titlesBeforeProvider)
        {
            if (person is null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (titlesBeforeProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (string.IsNullOrEmpty(voorvoegsels))
            {
                person.TitlesBeforeId = null;
            }

            ITitlesBefore[] titlesBefore = titlesBeforeProvider.GetTitlesBefore().ToArray();
            // Casting Id to Guid? lets FirstOrDefault yield null rather than an empty Guid when no
            // title name matches.
            person.TitlesBeforeId = titlesBefore.Where(titleBefore => string.Equals(titleBefore.Name, voorvoegsels, StringComparison.OrdinalIgnoreCase)).Select(titleBefore => (Guid?)titleBefore.Id).FirstOrDefault();
            return person;
        }

        /// <summary>
        /// Works like MapTitlesBefore, but for suffixes and the provider's after-titles.
        /// </summary>
        public static IPerson MapTitlesAfter(this IPerson person, string achtervoegsels, ITitlesAfterProvider titlesAfterProvider)
        {
            if (person is null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (titlesAfterProvider is null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            if (string.IsNullOrEmpty(achtervoegsels))
            {
                person.TitlesAfterId = null;
            }

            ITitlesAfter[] titlesAfter = titlesAfterProvider.GetTitlesAfter().ToArray();
            // As with prefixes, the nullable cast makes an unmatched suffix store null.
            person.TitlesAfterId = titlesAfter.Where(titleAfter => string.Equals(titleAfter.Name, achtervoegsels, StringComparison.OrdinalIgnoreCase)).Select(titleAfter => (Guid?)titleAfter.Id).FirstOrDefault();
            return person;
        }

        /// <summary>
        /// Works in stages: exact name match first, then candidates that agree with aanhef on heirs
        /// and gender, then the best of those by plural form and honorific title.
        /// </summary>
        private static Guid? GetSalutationId(string aanhef, ISalutationProvider salutationProvider)
        {
            //// Use the provided aanhef to get the matching Id. The aanhef can have 6 forms:
            //// male example: 'heer <name>'
            //// maleHeirs example: 'heer en erven <name>'
            //// maleDouble example: 'heer en vrouw <name>'
            //// female example: 'vrouw <name>'
            //// femaleHeirs example: 'vrouw en erven <name>'
            //// femaleDouble example: 'vrouw en heer <name>'
            //// for plural, the aanhef has this form: 'heren' or 'dames', from that the gender can also be determined.
            //// any title before the gender should be taken into account

            if (salutationProvider == null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            //// no aanhef provided
            if (string.IsNullOrEmpty(aanhef))
            {
                return null;
            }

            ISalutation[] salutations = salutationProvider.GetSalutations().ToArray();
            //// no salutations defined in the repository
            if (salutations.Length == 0)
            {
                return null;
            }

            // The three flags are computed once from aanhef and reused by every candidate filter
            // below.
            bool hasAanhefHeirs = ContainsHeirs(aanhef);
            bool isAanhefMale = ContainsGender(GenderOptions.Male, aanhef);
            bool isAanhefFemale = ContainsGender(GenderOptions.Female, aanhef);

            //// get a match on the name (which is the aanhef in the repository)
            Func<ISalutation, bool> salutationIsEqual = s => s.Name.Equals(aanhef, StringComparison.OrdinalIgnoreCase);
            // An exact case-insensitive name match wins over all heuristics; if several
            // salutations share that name, the first in provider order is used.
            if (salutations.Any(salutationIsEqual))
            {
                return salutations.First(salutationIsEqual).Id;
            }

            // Both sides must agree: a salutation mentioning erven or heirs matches only an aanhef
            // that also mentions one, and a salutation without them matches only an aanhef without
            // them.
            Func<ISalutation, bool> salutationHeirsCorrect = s => (!hasAanhefHeirs && !ContainsHeirs(s.Name)) || (hasAanhefHeirs && ContainsHeirs(s.Name));
            // Requires the same set of genders on both sides. An aanhef naming neither gender
            // therefore matches no salutation, and the method returns null for it.
            Func<ISalutation, bool> salutationGenderCorrect = s =>
                {
                    //// male
                    if (isAanhefMale && !isAanhefFemale && ContainsGender(GenderOptions.Male, s.Name) && !ContainsGender(GenderOptions.Female, s.Name))
                    {
                        return true;
                    }

                    //// female
                    if (!isAanhefMale && isAanhefFemale && !ContainsGender(GenderOptions.Male, s.Name) && ContainsGender(GenderOptions.Female, s.Name))
                    {
                        return true;
                    }

                    //// 2 genders
                    if (isAanhefMale && isAanhefFemale && ContainsGender(GenderOptions.Male, s.Name) && ContainsGender(GenderOptions.Female, s.Name))
                    {
                        return true;
                    }

                    return false;
                };

            //// get all the salutations that contain the words specified in the aanhef
            List<ISalutation> filteredSalutation = salutations.Where(salutationHeirsCorrect).Where(salutationGenderCorrect).ToList();

            //// no salutations found
            if (!filteredSalutation.Any())
            {
                return null;
            }

            // Plural and title are only used to rank the survivors, never to reject all of them.
            bool isAanhefPlural = ContainsPluralGender(aanhef);
            string aanhefTitle = GetTitle(aanhef);
            Func<ISalutation, bool> salutationPluralCorrect = s => (!isAanhefPlural && !ContainsPluralGender(s.Name)) || (isAanhefPlural && ContainsPluralGender(s.Name));
            Func<ISalutation, bool> salutationTitleCorrect = s => aanhefTitle == null && GetTitle(s.Name) == null || aanhefTitle != null && aanhefTitle.Equals(GetTitle(s.Name), StringComparison.OrdinalIgnoreCase);
            // Tries a candidate matching both plural form and title, then plural alone, then title
            // alone, then any candidate. Example: for 'hooggeboren heer X' a 'hooggeboren heer'
            // salutation is picked first; without one, a plain 'heer' salutation still wins at the
            // plural-only stage.
            ISalutation bestMatchingSalutation = filteredSalutation.Where(salutationPluralCorrect).Where(salutationTitleCorrect).FirstOrDefault() ??
                                                 filteredSalutation.FirstOrDefault(salutationPluralCorrect) ??
                                                 filteredSalutation.FirstOrDefault(salutationTitleCorrect) ??
                                                 filteredSalutation.FirstOrDefault();
            if (bestMatchingSalutation == null)
            {
                return null;
            }

            return bestMatchingSalutation.Id;
        }

        /// <summary>
        /// Matches by lowercase substring, not whole word, so a listed word inside a longer word or
        /// a surname also counts. One string can hold both genders, which is how 'heer en vrouw'
        /// style double salutations are recognised.
        /// </summary>
        private static bool ContainsGender(GenderOptions gender, string salutation)
        {
            if (string.IsNullOrEmpty(salutation))
            {
                return false;
            }

            List<string> aanhefValues = new List<string>();
            if (gender == GenderOptions.Male)
            {
                aanhefValues.Add("heer");
                aanhefValues.Add("heren");
                aanhefValues.Add("sir");
                aanhefValues.Add("gentleman");
                aanhefValues.Add("gentlemen");
                aanhefValues.Add("mister");
                aanhefValues.Add("lord");
                aanhefValues.Add("lords");
            }

            if (gender == GenderOptions.Female)
            {
                aanhefValues.Add("vrouw");
                aanhefValues.Add("dames");
                aanhefValues.Add("juffrouw");
                aanhefValues.Add("lady");
                aanhefValues.Add("ladies");
                aanhefValues.Add("madam");
                aanhefValues.Add("mrs");
                aanhefValues.Add("ms");
                aanhefValues.Add("miss");
            }

            // Example: 'Vrouw en heer' lowercases to text containing both 'vrouw' and 'heer', so
            // it returns true for either gender.
            return aanhefValues.Any(value => salutation.ToLower().Contains(value));
        }

        /// <summary>
        /// Returns true as soon as any plural noun appears as a lowercase substring; 'sirs' also
        /// counts as male in ContainsGender, because it contains 'sir'.
        /// </summary>
        private static bool ContainsPluralGender(string input)
        {
            if (input == null)
            {
                return false;
            }

            List<string> nouns = new List<string>
                                     {
                                         "heren",
                                         "dames",
                                         "sirs",
                                         "gentlemen",
                                         "lords",
                                         "ladies",
                                     };
            foreach (string noun in nouns)
            {
                if (input.ToLower().Contains(noun))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// True when 'erven' or 'heirs' appears anywhere in the lowercased input; null input counts
        /// as no heirs.
        /// </summary>
        private static bool ContainsHeirs(string input)
        {
            if (input == null)
            {
                return false;
            }

            List<string> nouns = new List<string>
                                     {
                                         "erven",
                                         "heirs"
                                     };
            foreach (string noun in nouns)
            {
                if (input.ToLower().Contains(noun))
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Returns the first honorific in list order found as a lowercase substring, or null if
        /// none is found. Because the result is the lowercase list value, titles compare equal
        /// however the inputs were cased.
        /// </summary>
        private static string GetTitle(string input)
        {
            if (input == null)
            {
                return null;
            }

            List<string> titleValues = new List<string>
                                           {
                                               "hooggeboren",
                                               "hooggeleerde",
                                               "hoogwelgeboren",
                                               "weledele",
                                               "weledelgeleerde",
                                               "weledelgestrenge",
                                               "weledelzeergeleerde"
                                           };

            foreach (string value in titleValues)
            {
                if (input.ToLower().Contains(value))
                {
                    return value;
                }
            }

            return null;
        }

        #endregion GetSalutationId
    }

    #endregion class PersoonExtension
}
