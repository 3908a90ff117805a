/*
 * Copies organisation-level data from an Entity Framework Relatie onto a CRM account, either as a
 * modified-only merge driven by the context's change tracking or as a full merge. Both modes then
 * hand the account to the Klant, Leverancier and Adviseur extensions for each role flag set on the
 * relatie, so one account can receive fields from several roles in turn. Website values are given
 * a scheme on the way through MapToFullUrl.
 */
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;

namespace BRANODEX.Synchronization.PmOnline
{
    internal static class RelatieExtension
    {
        /// <summary>
        /// Checks the seven own columns first, then each role whose flag is set. When a flag is
        /// set, the matching role object is dereferenced without a null check.
        /// </summary>
        public static bool HasModifiedPropertiesToMerge(this Relatie relatie, Entities dbContext)
        {
            var dbEntityEntry = dbContext.Entry(relatie);

            var propertyEntries = new List<System.Data.Entity.Infrastructure.DbPropertyEntry>
            {
                dbEntityEntry.Property(p => p.Naam),
                dbEntityEntry.Property(p => p.Zoekcode),
                dbEntityEntry.Property(p => p.Telefoonnummer),
                dbEntityEntry.Property(p => p.Telefoonnummer2),
                dbEntityEntry.Property(p => p.Internetadres),
                dbEntityEntry.Property(p => p.Email),
                dbEntityEntry.Property(p => p.Faxnummer)
            };

            if (propertyEntries.Any(p => p.IsModified))
            {
                return true;
            }

            if (relatie.IsKlant && relatie.Klant.HasModifiedPropertiesToMerge(dbContext))
            {
                return true;
            }

            if (relatie.IsLeverancier && relatie.Leverancier.HasModifiedPropertiesToMerge(dbContext))
            {
                return true;
            }

            if (relatie.IsAdviseur && relatie.Adviseur.HasModifiedPropertiesToMerge(dbContext))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Writes each own column only when it is marked modified. It then always calls the merge
        /// of every flagged role, and each role checks its own columns. If several roles write the
        /// same account field, the call order Klant, Leverancier, Adviseur decides which value
        /// remains.
        /// </summary>
        public static void MergeModifiedProperties(this Relatie relatie, IAccount account, Entities dbContext)
        {
            var dbEntityEntry = dbContext.Entry(relatie);

            if (dbEntityEntry.Property(p => p.Naam).IsModified)
            {
                account.FullName = relatie.Naam;
            }

            if (dbEntityEntry.Property(p => p.Zoekcode).IsModified)
            {
                account.Name = relatie.Zoekcode;
            }

            if (dbEntityEntry.Property(p => p.Telefoonnummer).IsModified)
            {
                account.PhoneNumber1 = relatie.Telefoonnummer;
            }

            if (dbEntityEntry.Property(p => p.Telefoonnummer2).IsModified)
            {
                account.PhoneNumber2 = relatie.Telefoonnummer2;
            }

            if (dbEntityEntry.Property(p => p.Internetadres).IsModified)
            {
                // A null address stays null through the conditional call, and blank text becomes
                // null inside MapToFullUrl.
                account.Website = relatie.Internetadres?.MapToFullUrl();
            }

            if (dbEntityEntry.Property(p => p.Email).IsModified)
            {
                account.Email1 = relatie.Email;
            }

            if (dbEntityEntry.Property(p => p.Faxnummer).IsModified)
            {
                account.FaxNumber = relatie.Faxnummer;
            }

            if (relatie.IsKlant)
            {
                relatie.Klant.MergeModifiedProperties(account, dbContext);
            }

            if (relatie.IsLeverancier)
            {
                relatie.Leverancier.MergeModifiedProperties(account, dbContext);
            }

            if (relatie.IsAdviseur)
            {
                relatie.Adviseur.MergeModifiedProperties(account, dbContext);
            }
        }

        /// <summary>
        /// Overwrites every own field without consulting change tracking, so null source values
        /// clear the account's values. It checks no arguments for null.
        /// </summary>
        public static void MergeAllProperties(this Relatie relatie, IAccount account)
        {
            account.FullName = relatie.Naam;
            account.Name = relatie.Zoekcode;
            account.PhoneNumber1 = relatie.Telefoonnummer;
            account.PhoneNumber2 = relatie.Telefoonnummer2;
            account.Website = relatie.Internetadres?.MapToFullUrl();
            account.Email1 = relatie.Email;
            account.FaxNumber = relatie.Faxnummer;

            if (relatie.IsKlant)
            {
                relatie.Klant.MergeAllProperties(account);
            }

            if (relatie.IsLeverancier)
            {
                relatie.Leverancier.MergeAllProperties(account);
            }

            if (relatie.IsAdviseur)
            {
                relatie.Adviseur.MergeAllProperties(account);
            }
        }

        private static string MapToFullUrl(this string url)
        {
            if (string.IsNullOrWhiteSpace(url))
            {
                return null;
            }

            if (url.StartsWith(Uri.UriSchemeHttps + Uri.SchemeDelimiter, StringComparison.OrdinalIgnoreCase) || url.StartsWith(Uri.UriSchemeHttp + Uri.SchemeDelimiter, StringComparison.OrdinalIgnoreCase))
            {
                return url;
            }

            return Uri.UriSchemeHttps + Uri.SchemeDelimiter + url;
        }
    }
}
