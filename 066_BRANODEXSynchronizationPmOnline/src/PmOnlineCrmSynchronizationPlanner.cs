/*
 * Turns a sync request for a relatie, a person or a contact person into a lazy sequence of change
 * commands for the PM Online CRM handlers. Full preparations open and own a database context with
 * automatic change detection off. Partial preparations use the caller's context, which the
 * handlers consult for modified properties. Each preparation first loads the graph it needs
 * through private query helpers, and the partial ones also load other relaties sharing an address
 * or person so that their links get commands too.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;

namespace BRANODEX.Synchronization.PmOnline
{
    public static class PmOnlineCrmSynchronizationPlanner
    {
        /// <summary>
        /// Because this is an iterator, the context opens only when enumeration starts and is
        /// disposed when enumeration ends or the enumerator is disposed; the yielded commands keep
        /// referring to that context.
        /// </summary>
        public static IEnumerable<IChangeCommand> PrepareFullRelatieSynchronization(int relatieId)
        {
            using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                // With automatic change detection off, Entity Framework does not scan tracked
                // entities on its own during these reads.
                dbContext.Configuration.AutoDetectChangesEnabled = false;

                var relatie = GetRelatie(relatieId, dbContext, false, false);
                if (relatie == null)
                    yield break;

                // The relatie command comes first, then one command per address link, then one per
                // contact-person link.
                yield return new FullUpdateRelatieCommand(dbContext, relatie);

                foreach (var relatieAdres in relatie.RelatieAdressen)
                {
                    yield return new FullChangeRelatieAdresCommand(dbContext, relatieAdres);
                }

                foreach (var contactpersoon in relatie.RelatieContactpersonen)
                {
                    yield return new FullUpdateRelatieContactpersoonCommand(dbContext, contactpersoon);
                }
            }
        }

        public static IEnumerable<IChangeCommand> PreparePartialRelatieSynchronization(int relatieId, Entities dbContext)
        {
            // Both flags are true so that each address and each person also has its other relatie
            // links loaded for the loops below.
            var relatie = GetRelatie(relatieId, dbContext, true, true);
            if (relatie == null)
                yield break;

            yield return new PartialUpdateRelatieCommand(dbContext, relatie);

            foreach (var relatieAdres in relatie.RelatieAdressen)
            {
                yield return new PartialChangeRelatieAdresCommand(dbContext, relatieAdres);

                // A shared Adres also yields commands for the other relaties using it, and ToList
                // copies the filtered links before yielding. Example: for an address linked to
                // relaties 5 and 8, syncing relatie 5 gives a command for the link to 5 and then
                // one for the link to 8.
                var otherRelatieAdressen = relatieAdres.Adres.RelatieAdressen.Where(r => r.RelatieID != relatie.ID).ToList();
                foreach (var otherRelatieAdres in otherRelatieAdressen)
                {
                    yield return new PartialChangeRelatieAdresCommand(dbContext, otherRelatieAdres);
                }
            }

            foreach (var contactpersoon in relatie.RelatieContactpersonen)
            {
                yield return new PartialUpdateRelatieContactpersoonCommand(dbContext, contactpersoon);

                // The same fan-out applies to a person who is a contact person at other relaties.
                var otherRelatieContactpersonen = contactpersoon.Persoon.RelatieContactpersonen.Where(r => r.RelatieID != relatie.ID).ToList();
                foreach (var otherRelatieContactpersoon in otherRelatieContactpersonen)
                {
                    yield return new PartialUpdateRelatieContactpersoonCommand(dbContext, otherRelatieContactpersoon);
                }
            }
        }

        public static IEnumerable<IChangeCommand> PreparePartialPersoonSynchronization(int persoonId, Entities dbContext)
        {
            var persoon = GetPersoon(persoonId, dbContext);
            if (persoon == null)
                yield break;

            // These links are the ones GetPersoon loaded, each with its Relatie and Entiteit.
            foreach (var relatieContactpersoon in persoon.RelatieContactpersonen)
            {
                yield return new PartialUpdateRelatieContactpersoonCommand(dbContext, relatieContactpersoon);
            }

            // A person without an address yields only contact-person commands.
            if (persoon.Adres != null)
            {
                foreach (var relatieAdres in persoon.Adres.RelatieAdressen)
                {
                    yield return new PartialChangeRelatieAdresCommand(dbContext, relatieAdres);
                }
            }
        }

        public static IEnumerable<IChangeCommand> PrepareFullContactpersoonSynchronization(int contactpersoonId)
        {
            using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                dbContext.Configuration.AutoDetectChangesEnabled = false;

                var relatieContactpersoon = GetRelatieContactpersoon(contactpersoonId, dbContext);
                if (relatieContactpersoon == null)
                    yield break;

                yield return new FullUpdateRelatieContactpersoonCommand(dbContext, relatieContactpersoon);
            }
        }

        /// <summary>
        /// An id of 0 returns null without querying. Otherwise the relatie is loaded with its
        /// Entiteit, customer details, contact persons with salutation and address links with
        /// country, and SingleOrDefault gives null when no row matches.
        /// </summary>
        private static Relatie GetRelatie(int relatieId, Entities dbContext, bool includeOtherRelatieAdressen, bool includeOtherRelatieContactpersonen)
        {
            if (relatieId == 0)
                return null;

            var relatie = dbContext.Relaties
                .Where(r => r.ID == relatieId)
                .Include(r => r.Entiteit)
                .Include(r => r.Klant)
                .Include(r => r.Leverancier)
                .Include(r => r.Adviseur)
                .Include(r => r.Klant.Klantgroep)
                .Include(r => r.Klant.Rechtsvorm)
                .Include(r => r.Klant.SbiCode)
                .Include(r => r.RelatieContactpersonen.Select(rc => rc.Persoon.Aanhef))
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .SingleOrDefault();

            if (relatie == null)
                return null;

            if (includeOtherRelatieAdressen)
            {
                foreach (var adres in relatie.RelatieAdressen)
                {
                    if (adres.Adres.IsAdded)
                        continue;

                    // Loading the address's link collection with each link's Relatie lets the
                    // partial planner find the other relaties that share this address.
                    dbContext.Entry(adres.Adres).Collection(a => a.RelatieAdressen).Query().Include(ra => ra.Relatie).Load();
                }
            }

            if (includeOtherRelatieContactpersonen)
            {
                foreach (var contactpersoon in relatie.RelatieContactpersonen)
                {
                    // A person that is only added has no stored rows, so loading from the database
                    // is skipped.
                    if (contactpersoon.Persoon.IsAdded)
                        continue;

                    dbContext.Entry(contactpersoon.Persoon).Collection(p => p.RelatieContactpersonen).Query().Include(rc => rc.Relatie).Load();
                }

            }

            return relatie;
        }

        private static Persoon GetPersoon(int persoonId, Entities dbContext)
        {
            if (persoonId == 0)
                return null;

            var persoon = dbContext.Personen
                .Where(p => p.ID == persoonId)
                .Include(p => p.Aanhef)
                .Include(p => p.Adres)
                .Include(p => p.Adres.Land)
                .SingleOrDefault();

            // Loading these links into the context fills persoon.RelatieContactpersonen, each link
            // with its Relatie and Entiteit, even though the result is not kept in a variable.
            dbContext.RelatieContactpersonen
                .Where(rc => rc.PersoonID == persoonId)
                .Include(rc => rc.Relatie.Entiteit)
                .Load();

            // Only an existing address that is not newly added has stored links to load, and each
            // link comes with its Relatie and Entiteit.
            if (persoon?.Adres != null && !persoon.Adres.IsAdded)
            {
                dbContext.Entry(persoon.Adres)
                .Collection(a => a.RelatieAdressen)
                .Query()
                .Include(ra => ra.Relatie.Entiteit)
                .Load();
            }

            return persoon;
        }


        /// <summary>
        /// An id of 0 returns null; otherwise the link is read with its person's salutation and its
        /// Relatie's Entiteit.
        /// </summary>
        private static RelatieContactpersoon GetRelatieContactpersoon(int contactpersoonId, Entities dbContext)
        {
            if (contactpersoonId == 0)
                return null;

            var relatieContactpersoon = dbContext.RelatieContactpersonen
                .Where(c => c.ID == contactpersoonId)
                .Include(c => c.Persoon.Aanhef)
                .Include(c => c.Relatie.Entiteit)
                .SingleOrDefault();

            return relatieContactpersoon;
        }
    }
}
