/*
 * Loads agreements of every type except the plain Factuurafspraak type and adds invoice totals to
 * each one. The filters cover open state, search text, name, date, relation and entity. Each
 * public method builds an IQueryable, by ID or through GetAbonnementenQuery, and passes it to the
 * private GetAbonnementen. That method left-joins invoice aggregates per agreement, runs one query
 * and copies the aggregates onto the returned entities. The list methods then sort in memory by
 * relation search code and newest start date.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public class AbonnementService
    {
        /// <summary>
        /// Every query in this class runs against this injected context.
        /// </summary>
        private Entities dbContext;

        public AbonnementService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// This skips the type and other filters of GetAbonnementenQuery, so an agreement of any
        /// type with this ID is returned, or null if none exists. The invoice join gives at most
        /// one row per agreement, so SingleOrDefault gets at most one match.
        /// </summary>
        public Factuurafspraak GetAbonnement(int id)
        {
            var queryAbonnementen = dbContext.Factuurafspraken.Where(a => a.ID == id);
            return GetAbonnementen(queryAbonnementen).SingleOrDefault();
        }

        public List<Factuurafspraak> GetAbonnementen(bool? isOpen, bool? heeftFacturen, string zoektekst, string naam,
            DateTime? datum, Relatie relatie, Entiteit entiteit)
        {
            var queryAbonnementen = GetAbonnementenQuery(isOpen, heeftFacturen, zoektekst, naam, datum, relatie,
                entiteit);
            // Ordering runs in memory on the loaded list and reads the Relatie that the projection
            // in GetAbonnementen loads.
            return GetAbonnementen(queryAbonnementen)
                            .OrderBy(a => a.Relatie.Zoekcode)
                                .ThenByDescending(a => a.Startdatum)
                                .ToList();
        }

        public List<Factuurafspraak> GetAbonnementenForIndexatie(bool? isOpen, string zoektekst, string naam,
            DateTime? datum, Relatie relatie, Entiteit entiteit, Indexatielabel indexatielabel)
        {
            // Without a label there is no date to compare with, so the method returns null rather
            // than an empty list.
            if (indexatielabel == null) return null;

            var queryAbonnementen = GetAbonnementenQuery(isOpen, null, zoektekst, naam, datum, relatie,
                entiteit);
            // Keeps agreements that still run after the label date and whose indexation has
            // started by then. Agreements already linked to this label are dropped, so the same
            // label is not offered twice for one agreement.
            queryAbonnementen = queryAbonnementen.Where(a => a.Einddatum == null || a.Einddatum > indexatielabel.Datum)
                                                    .Where(a => a.IndexatieStartdatum <= indexatielabel.Datum)
                                                    .Where(a => !a.FactuurafspraakIndexatielabels.Any(l => l.IndexatielabelID == indexatielabel.ID));

            return GetAbonnementen(queryAbonnementen)
                            .OrderBy(a => a.Relatie.Zoekcode)
                                .ThenByDescending(a => a.Startdatum)
                                .ToList();
        }

        private IQueryable<Factuurafspraak> GetAbonnementenQuery(bool? isOpen, bool? heeftFacturen, string zoektekst, string naam,
            DateTime? datum, Relatie relatie, Entiteit entiteit)
        {
            // isOpen true keeps agreements where IsAfgesloten is false, false keeps the closed
            // ones, and null keeps both. Search text is a contains match on names and description
            // but a prefix match on search code and customer number. datum must fall between start
            // and end inclusive, and a missing end date counts as open-ended.
            var queryAbonnementen = dbContext.Factuurafspraken.Where(a => a.AfspraaktypeID != (int)Afspraaktype.Factuurafspraak)
                .Where(a => isOpen == null || a.IsAfgesloten != isOpen)
                .Where(a => heeftFacturen == null || a.Facturen.Any() == heeftFacturen) //Krijgt EF naar SQL te vertalen
                .Where(a => string.IsNullOrEmpty(zoektekst) || (!string.IsNullOrEmpty(a.Naam) &&
                    a.Naam.Contains(zoektekst)) || (!string.IsNullOrEmpty(a.Omschrijving) && a.Omschrijving.Contains(zoektekst)) ||
                    (!string.IsNullOrEmpty(a.Relatie.Naam) && a.Relatie.Naam.Contains(zoektekst)) ||
                    (!string.IsNullOrEmpty(a.Relatie.Zoekcode) && a.Relatie.Zoekcode.StartsWith(zoektekst)) ||
                    (!string.IsNullOrEmpty(a.Relatie.Klant.Klantnummer) && a.Relatie.Klant.Klantnummer.StartsWith(zoektekst)))
                .Where(a => string.IsNullOrEmpty(naam) || (!string.IsNullOrEmpty(a.Naam) && a.Naam.StartsWith(naam)))
                .Where(a => datum == null || datum >= a.Startdatum)
                .Where(a => datum == null || !a.Einddatum.HasValue || datum <= a.Einddatum);

            // A missing relation or entity gives ID 0, which the filters below treat as no
            // restriction. Copying the IDs into locals means the query uses plain values instead
            // of the entity objects.
            var relatieID = relatie?.ID ?? default;
            var entiteitID = entiteit?.ID ?? default;
            return queryAbonnementen.Where(a => relatieID == default || a.RelatieID == relatieID)
                .Where(a => entiteitID == default || a.EntiteitID == entiteitID);
        }

        private List<Factuurafspraak> GetAbonnementen(IQueryable<Factuurafspraak> queryAfspraken)
        {
            if (queryAfspraken == null) return null;

            // Aggregates the non-basis invoices per agreement. The nullable casts let the left
            // join yield null for agreements without invoices. For example, invoices of 100 and 50
            // with a DefinitiefDatum plus one of 30 without it give 3 invoices, 2 sent, total 180
            // and invoiced 150.
            var queryFacturen = dbContext.Facturen.Where(f => f.AfspraakID != null && !f.IsAfspraakBasisfactuur).GroupBy(d => d.AfspraakID)
                .Select(g => new
                {
                    AfspraakID = g.Key,
                    // ReSharper disable AccessToModifiedClosure
                    AantalFacturen = (int?)g.Count(),
                    AantalVerzondenFacturen = (int?)g.Count(f => f.DefinitiefDatum != null),
                    Bedrag = (decimal?)g.Sum(f => f.BedragExBtw),
                    BedragGefactureerd = (decimal?)g.Where(f => f.DefinitiefDatum != null).Sum(f => f.BedragExBtw),
                    FacturatieStartdatum = g.Min(f => f.AfspraakStartdatum),
                    FacturatieEinddatum = g.Max(f => f.AfspraakEinddatum),
                    // ReSharper restore AccessToModifiedClosure
                });

            //Gebruik DefaultIfEmpty zodat bij een left join automatisch null wordt gebruikt voor de right
            var queryAbonnementen = from afspraak in queryAfspraken
                          from factuur in queryFacturen.Where(f => f.AfspraakID == afspraak.ID).DefaultIfEmpty()
                          select new AbonnementView()
                          {
                              // Relatie, Klant and Entiteit are selected with the agreement so
                              // they load in the same query. An agreement without invoices gets
                              // zero counts and amounts and null billing dates.
                              Afspraak = afspraak,
                              Relatie = afspraak.Relatie,
                              Klant = afspraak.Relatie.Klant,
                              Entiteit = afspraak.Entiteit,
                              AantalFacturen = factuur.AantalFacturen ?? 0,
                              AantalVerzondenFacturen = factuur.AantalVerzondenFacturen ?? 0,
                              BedragFacturen = factuur.Bedrag ?? default,
                              BedragGefactureerd = factuur.BedragGefactureerd ?? default,
                              FacturatieStartdatum = factuur.FacturatieStartdatum,
                              FacturatieEinddatum = factuur.FacturatieEinddatum
                          };


            // Runs everything in one database call. The loop then copies the aggregates onto the
            // entities, because the query produces them only on the view object.
            var result = queryAbonnementen.ToList();
            // ReSharper disable AccessToModifiedClosure
            foreach(var item in result)
            {
                item.Afspraak.AantalFacturen = item.AantalFacturen;
                item.Afspraak.AantalVerzondenFacturen = item.AantalVerzondenFacturen;
                item.Afspraak.BedragFacturen = item.BedragFacturen;
                item.Afspraak.BedragGefactureerd = item.BedragGefactureerd;
                item.Afspraak.FacturatieStartdatum = item.FacturatieStartdatum;
                item.Afspraak.FacturatieEinddatum = item.FacturatieEinddatum;
            }
            // ReSharper restore AccessToModifiedClosure
            return result.Select(a => a.Afspraak).ToList();
        }

        /// <summary>
        /// Holds one joined row per agreement and is used only between the query and the copy loop.
        /// </summary>
        private class AbonnementView
        {
            public Factuurafspraak Afspraak { get; set; }
            public Relatie Relatie { get; set; }
            public Klant Klant { get; set; }
            public Entiteit Entiteit { get; set; }
            public int AantalFacturen { get; set; }
            public int AantalVerzondenFacturen { get; set; }
            public decimal BedragFacturen { get; set; }
            public decimal BedragGefactureerd { get; set; }
            public DateTime? FacturatieStartdatum { get; set; }
            public DateTime? FacturatieEinddatum { get; set; }
        }

    }
}
