/*
 * Chooses the invoice template to use for a customer relation and an entity, and seeds a first
 * template when none exist. For each template kind the lookup tries the customer's template first,
 * then the entity's, then the best-ranked row in the templates table. Each reference is loaded at
 * most once per context, with its FactuursjabloonData pulled in by the same query. The class works
 * only through the injected Entity Framework context and shares no other state between calls.
 */
using BRANODEX.Facturatie.Domain;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows;

namespace PM_Facturatie.BusinessLogic
{
    public class FactuursjabloonService
    {
        private readonly Entities dbContext;

        public FactuursjabloonService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Returns null when any of relatie, its Klant or entiteit is missing. Otherwise it
        /// dispatches on the template kind and never throws for an unknown kind.
        /// </summary>
        public Factuursjabloon GetFactuursjabloon(Relatie relatie, Entiteit entiteit, Factuursjabloontype factuursjabloontype)
        {
            if (relatie == null || relatie.Klant == null || entiteit == null) return null;

            switch (factuursjabloontype)
            {
                case Factuursjabloontype.Afspraak:
                    return GetAfspraaksjabloon(relatie, entiteit);

                case Factuursjabloontype.Abonnementsfactuur:
                    return GetAbonnementssjabloon(relatie, entiteit);

                // Any kind other than Afspraak and Abonnementsfactuur, including the standard one,
                // gets the general invoice template chain.
                default:
                    return GetStandaardSjabloon(relatie, entiteit);
            }
        }

        /// <summary>
        /// Falls back from the customer's template to the entity's template to a table-wide
        /// default. The first non-null step wins.
        /// </summary>
        private Factuursjabloon GetStandaardSjabloon(Relatie relatie, Entiteit entiteit)
        {
            // The IsLoaded check makes the reference query run only once per tracked customer.
            // Include loads the template's data row in the same round trip, so the caller can read
            // FactuursjabloonData without another load.
            if (dbContext.Entry(relatie.Klant).Reference(k => k.Factuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(relatie.Klant).Reference(k => k.Factuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (relatie.Klant.Factuursjabloon != null)
            {
                return relatie.Klant.Factuursjabloon;
            }

            if (dbContext.Entry(entiteit).Reference(e => e.Factuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(entiteit).Reference(e => e.Factuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (entiteit.Factuursjabloon != null)
            {
                return entiteit.Factuursjabloon;
            }

            // Last resort: rows with IsDefault true sort first. If no row is flagged, some other
            // template is returned instead. The result is null only when the table is empty.
            return dbContext.Factuursjablonen
                .Include(f => f.FactuursjabloonData)
                .OrderByDescending(f => f.IsDefault)
                .FirstOrDefault();
        }

        /// <summary>
        /// Same three-step chain as the standard lookup, but it reads the appointment-specific
        /// template references on customer and entity.
        /// </summary>
        private Factuursjabloon GetAfspraaksjabloon(Relatie relatie, Entiteit entiteit)
        {
            if (dbContext.Entry(relatie.Klant).Reference(k => k.AfspraakFactuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(relatie.Klant).Reference(k => k.AfspraakFactuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (relatie.Klant.AfspraakFactuursjabloon != null)
            {
                return relatie.Klant.AfspraakFactuursjabloon;
            }

            if (dbContext.Entry(entiteit).Reference(e => e.AfspraakFactuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(entiteit).Reference(e => e.AfspraakFactuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (entiteit.AfspraakFactuursjabloon != null)
            {
                return entiteit.AfspraakFactuursjabloon;
            }

            // Ranks by the appointment flag, then the general flag. Example: A (IsAfspraakDefault
            // false, IsDefault true) and B (IsAfspraakDefault true, IsDefault false) yields B.
            return dbContext.Factuursjablonen
                .Include(f => f.FactuursjabloonData)
                .OrderByDescending(f => f.IsAfspraakDefault)
                .ThenByDescending(f => f.IsDefault)
                .FirstOrDefault();
        }

        /// <summary>
        /// Same chain for subscription invoices, reading the subscription template references and
        /// ranking by IsAbonnementDefault before IsDefault.
        /// </summary>
        private Factuursjabloon GetAbonnementssjabloon(Relatie relatie, Entiteit entiteit)
        {
            if (dbContext.Entry(relatie.Klant).Reference(k => k.AbonnementFactuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(relatie.Klant).Reference(k => k.AbonnementFactuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (relatie.Klant.AbonnementFactuursjabloon != null)
            {
                return relatie.Klant.AbonnementFactuursjabloon;
            }

            if (dbContext.Entry(entiteit).Reference(e => e.AbonnementFactuursjabloon).IsLoaded == false)
            {
                dbContext.Entry(entiteit).Reference(e => e.AbonnementFactuursjabloon).Query().Include(f => f.FactuursjabloonData).Load();
            }

            if (entiteit.AbonnementFactuursjabloon != null)
            {
                return entiteit.AbonnementFactuursjabloon;
            }

            return dbContext.Factuursjablonen
                .Include(f => f.FactuursjabloonData)
                .OrderByDescending(f => f.IsAbonnementDefault)
                .ThenByDescending(f => f.IsDefault)
                .FirstOrDefault();
        }

        /// <summary>
        /// Seeds the table with one template built from the embedded Default.xml resource, marked
        /// active and default so the fallback queries pick it.
        /// </summary>
        public void InsertDefaultSjabloon()
        {
            // Does nothing once any template exists, so repeated calls insert at most one seed
            // row.
            if (dbContext.Factuursjablonen.Any()) return;

            var assembly = Assembly.GetExecutingAssembly();

            try
            {
                // The resource name must match the embedded file's namespace-qualified name
                // exactly.
                using (var stream = assembly.GetManifestResourceStream("PM_Facturatie.Factuursjablonen.Default.xml"))
                {
                    using (var reader = new StreamReader(stream, Encoding.ASCII))
                    {
                        var data = reader.ReadToEnd();
                        // An empty or whitespace-only resource leaves the table empty.
                        if (string.IsNullOrWhiteSpace(data)) return;

                        var sjabloon = new Factuursjabloon()
                        {
                            Naam = "Factuur",
                            Omschrijving = "WelraLor standaard sjabloon",
                            FactuursjabloonData = new FactuursjabloonData()
                            {
                                Data = data,
                            },
                            IsActief = true,
                            IsDefault = true,
                        };

                        dbContext.Factuursjablonen.Add(sjabloon);
                        // Any exception while reading the resource or saving is caught below and
                        // ignored, so the method returns without a template.
                        dbContext.Save();
                    }
                }
            }
            catch
            {
            }
        }
    }
}
