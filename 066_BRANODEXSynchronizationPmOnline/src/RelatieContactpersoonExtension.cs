/*
 * Copies contact-person data from an Entity Framework RelatieContactpersoon onto a CRM contact and
 * person. HasModifiedPropertiesToMerge checks whether any of the nine synced columns, or the
 * linked Persoon, is marked modified in the given context. MergeModifiedProperties then copies
 * only those marked values, while MergeAllProperties copies every value without looking at change
 * tracking. Both merge paths turn department and position names into ids through the provider
 * lists, then pass person fields to the Persoon's own merge methods. The modified-only methods
 * read change state from the context, so they only see changes that are still pending there.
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
    internal static class RelatieContactpersoonExtension
    {
        /// <summary>
        /// Returns true as soon as any listed column is marked modified, and otherwise asks the
        /// Persoon. A null Persoon counts as unchanged. Unlike the merge methods, this method does
        /// not check its arguments for null.
        /// </summary>
        public static bool HasModifiedPropertiesToMerge(this RelatieContactpersoon relatieContactpersoon, Entities dbContext)
        {
            var dbEntityEntry = dbContext.Entry(relatieContactpersoon);

            // These are the same nine columns that MergeModifiedProperties copies. A column added
            // there must also be added here, or a change to that column alone would not count as
            // something to merge.
            var propertyEntries = new List<System.Data.Entity.Infrastructure.DbPropertyEntry>
            {
                dbEntityEntry.Property(p => p.Email),
                dbEntityEntry.Property(p => p.Fax),
                dbEntityEntry.Property(p => p.Mobiel),
                dbEntityEntry.Property(p => p.TelefoonAlgemeen),
                dbEntityEntry.Property(p => p.TelefoonDirect),
                dbEntityEntry.Property(p => p.Afdeling),
                dbEntityEntry.Property(p => p.Functie),
                dbEntityEntry.Property(p => p.IsDefault),
                dbEntityEntry.Property(p => p.IsVervallen),
            };

            if (propertyEntries.Any(p => p.IsModified))
            {
                return true;
            }

            // The Persoon extension decides for itself whether its own columns changed.
            if (relatieContactpersoon.Persoon != null && relatieContactpersoon.Persoon.HasModifiedPropertiesToMerge(dbContext))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Copies each of the nine columns only when the change tracker marks it modified, so the
        /// contact keeps its values for columns that did not change. Mobiel goes to the person and
        /// the rest go to the contact. titlesBeforeProvider and titlesAfterProvider are not
        /// null-checked here; they are passed on to the Persoon merge as they are.
        /// </summary>
        public static void MergeModifiedProperties(this RelatieContactpersoon relatieContactpersoon, IContact contact, IPerson person, Entities dbContext, ISalutationProvider salutationProvider, ITitlesBeforeProvider titlesBeforeProvider, ITitlesAfterProvider titlesAfterProvider, IContactPositionProvider contactPositionProvider, IContactDepartmentProvider contactDepartmentProvider)
        {
            if (relatieContactpersoon == null)
            {
                throw new ArgumentNullException(nameof(relatieContactpersoon));
            }

            if (contact == null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (dbContext == null)
            {
                throw new ArgumentNullException(nameof(dbContext));
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException(nameof(contactPositionProvider));
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException(nameof(contactDepartmentProvider));
            }

            // A single entry serves every IsModified check below.
            var dbEntityEntry = dbContext.Entry(relatieContactpersoon);

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.Email).IsModified)
            {
                contact.Email = relatieContactpersoon.Email;
            }

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.Fax).IsModified)
            {
                contact.FaxNumber = relatieContactpersoon.Fax;
            }

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.Mobiel).IsModified)
            {
                person.MobilePhoneNumber = relatieContactpersoon.Mobiel;
            }

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.TelefoonDirect).IsModified)
            {
                contact.DirectPhoneNumber = relatieContactpersoon.TelefoonDirect;
            }

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.TelefoonAlgemeen).IsModified)
            {
                contact.CommonPhoneNumber = relatieContactpersoon.TelefoonAlgemeen;
            }

            if (dbEntityEntry.Property(contactpersoon => contactpersoon.Afdeling).IsModified)
            {
                // The department is looked up by name. An unknown or renamed department therefore
                // clears DepartmentId instead of keeping the old id.
                contact.MapContactDepartment(relatieContactpersoon.Afdeling, contactDepartmentProvider);
            }

            if (dbEntityEntry.Property(p => p.Functie).IsModified)
            {
                contact.MapContactPosition(relatieContactpersoon.Functie, contactPositionProvider);
            }

            if (dbEntityEntry.Property(p => p.IsDefault).IsModified)
            {
                contact.Default = relatieContactpersoon.IsDefault;
            }

            // IsVervallen maps to a Disabled timestamp. When it is set, an existing Disabled date
            // is kept and the current time is stamped only if none exists, so repeated merges do
            // not move the date. When it is cleared, the date is always removed.
            if (dbEntityEntry.Property(p => p.IsVervallen).IsModified)
            {
                if (relatieContactpersoon.IsVervallen)
                {
                    if (!contact.Disabled.HasValue)
                    {
                        // Built from DateTime.Now, so the offset is the local offset of the
                        // machine running the sync.
                        contact.Disabled = new DateTimeOffset(DateTime.Now);
                    }
                }
                else
                {
                    contact.Disabled = null;
                }
            }

            // Without a Persoon, the person object only receives Mobiel, and only when that column
            // is modified.
            if (relatieContactpersoon.Persoon != null)
            {
                relatieContactpersoon.Persoon.MergeModifiedProperties(person, dbContext, salutationProvider, titlesBeforeProvider, titlesAfterProvider);
            }
        }

        /// <summary>
        /// Full copy that does not consult change tracking. Every column is written, so null or
        /// empty source values overwrite the contact's current values. It needs no dbContext, but
        /// unlike MergeModifiedProperties it also rejects null title providers.
        /// </summary>
        public static void MergeAllProperties(this RelatieContactpersoon relatieContactpersoon, IContact contact, IPerson person, ISalutationProvider salutationProvider, ITitlesBeforeProvider titlesBeforeProvider, ITitlesAfterProvider titlesAfterProvider, IContactPositionProvider contactPositionProvider, IContactDepartmentProvider contactDepartmentProvider)
        {
            if (relatieContactpersoon == null)
            {
                throw new ArgumentNullException(nameof(relatieContactpersoon));
            }

            if (contact == null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (person == null)
            {
                throw new ArgumentNullException(nameof(person));
            }

            if (salutationProvider == null)
            {
                throw new ArgumentNullException(nameof(salutationProvider));
            }

            if (titlesBeforeProvider == null)
            {
                throw new ArgumentNullException(nameof(titlesBeforeProvider));
            }

            if (titlesAfterProvider == null)
            {
                throw new ArgumentNullException(nameof(titlesAfterProvider));
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException(nameof(contactPositionProvider));
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException(nameof(contactDepartmentProvider));
            }

            person.MobilePhoneNumber = relatieContactpersoon.Mobiel;

            contact.Email = relatieContactpersoon.Email;
            contact.FaxNumber = relatieContactpersoon.Fax;
            contact.DirectPhoneNumber = relatieContactpersoon.TelefoonDirect;
            contact.CommonPhoneNumber = relatieContactpersoon.TelefoonAlgemeen;
            // Both name lookups run on every call, so each call reads the department list and the
            // position list once.
            contact.MapContactDepartment(relatieContactpersoon.Afdeling, contactDepartmentProvider);
            contact.MapContactPosition(relatieContactpersoon.Functie, contactPositionProvider);
            contact.Default = relatieContactpersoon.IsDefault;
            // Follows the same Disabled rule as the modified-only path: an existing date is kept,
            // and clearing IsVervallen removes it.
            if (relatieContactpersoon.IsVervallen)
            {
                if (!contact.Disabled.HasValue)
                {
                    contact.Disabled = new DateTimeOffset(DateTime.Now);
                }
            }
            else
            {
                contact.Disabled = null;
            }

            // The Persoon full merge receives the same providers that were validated above.
            if (relatieContactpersoon.Persoon != null)
            {
                relatieContactpersoon.Persoon.MergeAllProperties(person, salutationProvider, titlesBeforeProvider, titlesAfterProvider);
            }
        }

        /// <summary>
        /// Sets DepartmentId to the id of the first department whose Name equals afdeling ignoring
        /// case, or to null when none matches. For example, "sales" matches a department named
        /// "Sales". Returns the same contact so calls can be chained.
        /// </summary>
        public static IContact MapContactDepartment(this IContact contact, string afdeling, IContactDepartmentProvider contactDepartmentProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (contactDepartmentProvider == null)
            {
                throw new ArgumentNullException(nameof(contactDepartmentProvider));
            }

            // ToArray reads the provider's sequence once before it is filtered.
            var contactDepartments = contactDepartmentProvider.GetContactDepartments().ToArray();
            // The cast to Guid? makes FirstOrDefault return null instead of Guid.Empty when
            // nothing matches. string.Equals treats two nulls as equal, so a null afdeling matches
            // a department whose Name is also null.
            contact.DepartmentId = contactDepartments.Where(contactDepartment => string.Equals(contactDepartment.Name, afdeling, StringComparison.OrdinalIgnoreCase)).Select(contactDepartment => (Guid?)contactDepartment.Id).FirstOrDefault();
            return contact;
        }

        /// <summary>
        /// Same lookup as MapContactDepartment, but over positions and setting PositionId.
        /// </summary>
        public static IContact MapContactPosition(this IContact contact, string functie, IContactPositionProvider contactPositionProvider)
        {
            if (contact == null)
            {
                throw new ArgumentNullException(nameof(contact));
            }

            if (contactPositionProvider == null)
            {
                throw new ArgumentNullException(nameof(contactPositionProvider));
            }

            var contactPositions = contactPositionProvider.GetContactPositions().ToArray();
            contact.PositionId = contactPositions.Where(contactPosition => string.Equals(contactPosition.Name, functie, StringComparison.OrdinalIgnoreCase)).Select(contactPosition => (Guid?)contactPosition.Id).FirstOrDefault();
            return contact;
        }
    }
}
