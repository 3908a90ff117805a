/*
 * Loads billing agreements from the Entity Framework context and fills each one with totals drawn
 * from its day registrations and its invoices. The public query methods build a filtered
 * IQueryable and pass it to the private GetAfspraken. GetAfspraken left-joins the per-agreement
 * aggregates, runs a single query, and copies the totals onto the agreement objects it returns.
 * Separate overloads load, or test for, the periodic invoices of one agreement. Every method uses
 * the single context injected through the constructor.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
// ReSharper disable RedundantAnonymousTypePropertyName
// ReSharper disable ReplaceAutoPropertyWithComputedProperty

namespace PM_Facturatie.BusinessLogic
{
    public class FactuurafspraakService
    {
        /// <summary>
        /// Shared by every query here; LaadPeriodiekeFacturen also loads invoices into this
        /// context, so its lifetime decides how long they stay attached.
        /// </summary>
        private readonly Entities _dbContext;

        public FactuurafspraakService(Entities dbContext)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException("dbContext");
        }

        /// <summary>
        /// Unlike the filtered overload, this applies no agreement-type filter, so it finds an
        /// agreement of any type by ID and returns null when none exists.
        /// </summary>
        public Factuurafspraak GetAfspraak(int afspraakId)
        {
            var query = _dbContext.Factuurafspraken.Where(afspraak => afspraak.ID == afspraakId);
            return GetAfspraken(query).SingleOrDefault();
        }

        /// <summary>
        /// A null or empty argument turns its filter off. Text search uses Contains on names and
        /// description but StartsWith on Zoekcode and Klantnummer. A datum keeps agreements active
        /// on that day: with datum 15 March, start 1 January, and end 31 March or no end, the
        /// agreement is kept.
        /// </summary>
        public List<Factuurafspraak> GetAfspraken(bool? isOpen, string zoektekst, string naam, DateTime? datum, Relatie relatie, Entiteit entiteit, int? jaarcode = null)
        {
            // ID 0 acts as "no filter", so a relation or entity whose ID is still 0 also filters
            // nothing.
            var relatieId = relatie?.ID ?? 0;
            var entiteitId = entiteit?.ID ?? 0;

            var queryAfspraken = _dbContext.Factuurafspraken
                .Where(afspraak => afspraak.AfspraaktypeID == (int) Afspraaktype.FactuurafspraakFactureren)
                .Where(afspraak => string.IsNullOrEmpty(zoektekst)
                                   || (string.IsNullOrEmpty(afspraak.Naam) == false && afspraak.Naam.Contains(zoektekst))
                                   || (string.IsNullOrEmpty(afspraak.Omschrijving) == false && afspraak.Omschrijving.Contains(zoektekst))
                                   || (string.IsNullOrEmpty(afspraak.Relatie.Naam) == false && afspraak.Relatie.Naam.Contains(zoektekst))
                                   || (string.IsNullOrEmpty(afspraak.Relatie.Zoekcode) == false && afspraak.Relatie.Zoekcode.StartsWith(zoektekst))
                                   || (string.IsNullOrEmpty(afspraak.Relatie.Klant.Klantnummer) == false && afspraak.Relatie.Klant.Klantnummer.StartsWith(zoektekst)))
                .Where(afspraak => string.IsNullOrEmpty(naam) || (string.IsNullOrEmpty(afspraak.Naam) == false && afspraak.Naam.StartsWith(naam)))
                .Where(afspraak => datum == null || datum >= afspraak.Startdatum)
                .Where(afspraak => datum == null || afspraak.Einddatum.HasValue == false || datum <= afspraak.Einddatum)
                .Where(afspraak => relatieId == 0 || afspraak.RelatieID == relatieId)
                .Where(afspraak => entiteitId == 0 || afspraak.EntiteitID == entiteitId);

            // isOpen true keeps agreements that are not closed, false keeps the closed ones, and
            // null keeps both.
            if (isOpen.HasValue)
            {
                queryAfspraken = queryAfspraken.Where(afspraak => afspraak.IsAfgesloten != isOpen.Value);
            }

            if (jaarcode.HasValue)
            {
                queryAfspraken = queryAfspraken.Where(afspraak => afspraak.Jaarcode == jaarcode);
            }

            // The ordering runs in memory on the list GetAfspraken has already materialized: by
            // the relation's Zoekcode, then newest start date first.
            return GetAfspraken(queryAfspraken).OrderBy(afspraak => afspraak.Relatie.Zoekcode).ThenByDescending(afspraak => afspraak.Startdatum).ToList();
        }

        /// <summary>
        /// Throws on a null agreement and otherwise delegates by ID.
        /// </summary>
        public void LaadPeriodiekeFacturen(Factuurafspraak factuurafspraak)
        {
            if (factuurafspraak == null)
            {
                throw new ArgumentNullException("factuurafspraak");
            }

            LaadPeriodiekeFacturen(factuurafspraak.ID);
        }

        /// <summary>
        /// Load only attaches the matching invoices to the context and returns nothing. Periodic
        /// means not the base invoice and with both period dates set.
        /// </summary>
        public void LaadPeriodiekeFacturen(int factuurafspraakId)
        {
            _dbContext.Facturen
               .Where(factuur => factuur.AfspraakID == factuurafspraakId && factuur.IsAfspraakBasisfactuur == false && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null)
               .Load();
        }

        public Boolean HeeftPeriodiekeFacturen(Factuurafspraak factuurafspraak)
        {
            if (factuurafspraak == null)
            {
                throw new ArgumentNullException("factuurafspraak");
            }

            return HeeftPeriodiekeFacturen(factuurafspraak.ID);
        }

        /// <summary>
        /// Uses the same condition as LaadPeriodiekeFacturen; Any asks only whether such a row
        /// exists, without loading it. Keep both conditions in step.
        /// </summary>
        public Boolean HeeftPeriodiekeFacturen(int factuurafspraakId)
        {
            return _dbContext.Facturen
                .Where(factuur => factuur.AfspraakID == factuurafspraakId && factuur.IsAfspraakBasisfactuur == false && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null)
                .Any();
        }


        /// <summary>
        /// Does all the work for both public lookups: the caller's query is extended here, and the
        /// database is queried exactly once, at ToList.
        /// </summary>
        private List<Factuurafspraak> GetAfspraken(IQueryable<Factuurafspraak> queryAfspraken)
        {
            if (queryAfspraken == null)
            {
                throw new ArgumentNullException("queryAfspraken");
            }

            // Dagregistraties
            var queryDagregistraties = _dbContext.Dagregistraties
                .Where(dagregistratie => dagregistratie.AfspraakID.HasValue)
                .GroupBy(dagregistratie => dagregistratie.AfspraakID) // dag.AfspraakID = group.Key
                .Select(grouping => new
                {
                    AfspraakID = grouping.Key,
                    Bedrag = (decimal?) grouping.Sum(d => Math.Round(((d.Aantal - d.AantalAfgeboekt) * d.Eenheidsprijs), 2)),
                    AantalRegistraties = (int?) grouping.Count(),
                    AantalUren = grouping.Where(dagregistratie => dagregistratie.WerkcodeID != null).Sum(dagregistratie => (decimal?) dagregistratie.Aantal)
                });

            // Facturen
            var queryFacturen = _dbContext.Facturen
                .Where(factuur => factuur.AfspraakID.HasValue)
                .Where(factuur => factuur.IsAfspraakBasisfactuur == false)
                .GroupBy(factuur => factuur.AfspraakID) // factuur.AfspraakID = group.Key
                .Select(grouping => new
                {
                    AfspraakID = grouping.Key,
                    AantalFacturen = (int?) grouping.Count(),
                    AantalVerzondenFacturen = (int?) grouping.Count(factuur => factuur.DefinitiefDatum.HasValue),
                    Bedrag = (decimal?) grouping.Sum(factuur => factuur.BedragExBtw),
                    BedragGefactureerd = (decimal?) grouping.Where(factuur => factuur.DefinitiefDatum.HasValue).Sum(factuur => factuur.BedragExBtw),
                    FacturatieStartdatum = grouping.Min(factuur => factuur.AfspraakStartdatum),
                    FacturatieEinddatum = grouping.Max(factuur => factuur.AfspraakEinddatum)
                });

            // Combineer bovenstaande zodat we deze velden per afspraak kunnen tonen
            var queryAfspraakViews = from afspraak in queryAfspraken
                from dagregistratie in queryDagregistraties.Where(d => d.AfspraakID == afspraak.ID).DefaultIfEmpty()
                from factuur in queryFacturen.Where(f => f.AfspraakID == afspraak.ID).DefaultIfEmpty()
                select new FactuurafspraakView
                {
                    // Selecting Relatie, Klant and Entiteit in the same projection brings those
                    // rows back in the same query as the agreement.
                    Afspraak = afspraak,
                    Relatie = afspraak.Relatie,
                    Klant = afspraak.Relatie.Klant,
                    Entiteit = afspraak.Entiteit,
                    BedragGeregistreerd = dagregistratie.Bedrag ?? 0,
                    AantalRegistraties = dagregistratie.AantalRegistraties ?? 0,
                    AantalUrenGeregistreerd = dagregistratie.AantalUren ?? 0,
                    AantalFacturen = factuur.AantalFacturen ?? 0,
                    AantalVerzondenFacturen = factuur.AantalVerzondenFacturen ?? 0,
                    BedragFacturen = factuur.Bedrag ?? 0,
                    BedragGefactureerd = factuur.BedragGefactureerd ?? 0,
                    FacturatieStartdatum = factuur.FacturatieStartdatum,
                    FacturatieEinddatum = factuur.FacturatieEinddatum
                };

            // The combined SQL runs here, once, for all matched agreements.
            var afspraakViews = queryAfspraakViews.ToList();

            // The totals are copied onto the agreement itself because callers only receive
            // Factuurafspraak objects, never the view.
            foreach (var afspraakView in afspraakViews)
            {
                afspraakView.Afspraak.BedragGeregistreerd = afspraakView.BedragGeregistreerd;
                afspraakView.Afspraak.AantalRegistraties = afspraakView.AantalRegistraties;
                afspraakView.Afspraak.AantalUrenGeregistreerd = afspraakView.AantalUrenGeregistreerd;
                afspraakView.Afspraak.AantalFacturen = afspraakView.AantalFacturen;
                afspraakView.Afspraak.AantalVerzondenFacturen = afspraakView.AantalVerzondenFacturen;
                afspraakView.Afspraak.BedragFacturen = afspraakView.BedragFacturen;
                afspraakView.Afspraak.BedragGefactureerd = afspraakView.BedragGefactureerd;
                afspraakView.Afspraak.FacturatieStartdatum = afspraakView.FacturatieStartdatum;
                afspraakView.Afspraak.FacturatieEinddatum = afspraakView.FacturatieEinddatum;
            }

            return afspraakViews
                .Select(afspraakView => afspraakView.Afspraak)
                .ToList();
        }

        /// <summary>
        /// Private projection target for the combined query; it exists only between the query and
        /// the copy loop.
        /// </summary>
        private class FactuurafspraakView
        {
            public Factuurafspraak Afspraak { get; set; }
            public Relatie Relatie { get; set; }
            public Klant Klant { get; set; }
            public Entiteit Entiteit { get; set; }
            public decimal BedragGeregistreerd { get; set; }
            public int AantalRegistraties { get; set; }
            public decimal AantalUrenGeregistreerd { get; set; }
            public int AantalFacturen { get; set; }
            public int AantalVerzondenFacturen { get; set; }
            public decimal BedragFacturen { get; set; }
            public decimal BedragGefactureerd { get; set; }
            public DateTime? FacturatieStartdatum { get; set; }
            public DateTime? FacturatieEinddatum { get; set; }
        }
    }
}
