/*
 * Builds the rows for the shared Registraties RDLC report, showing open quantities and open
 * amounts per registration. CreateParameters adds a flag to the base parameters that hides the
 * Bedrag column. CreateDataSource returns one flat row per registration for the Registratie
 * subgroup. For the Werkcode subgroup it sums rows per relatie, entiteit and item, extended with
 * werkcodegroep or jaarcode depending on hoofdgroep. Each row is a ReportView whose texts are
 * already formatted for display.
 */
using Microsoft.Reporting.WinForms;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class ReportOpenRegistratiesViewModel : ReportRegistratiesViewModelBase
    {
        /// <summary>
        /// Only a reference to the caller's list is kept. The LINQ queries below are deferred, so
        /// they read whatever the list holds when the report enumerates them.
        /// </summary>
        List<Dagregistratie> dagregistraties;


        public ReportOpenRegistratiesViewModel(string reportTitle, List<Dagregistratie> dagregistraties) :
            base("PM_Facturatie.Reports.Overzichten.Registraties.rdlc", reportTitle)
        {
            this.dagregistraties = dagregistraties;
        }


        protected override List<ReportParameter> CreateParameters(string hoofdgroep)
        {
            var parameters = base.CreateParameters(hoofdgroep);
            // The value passed is the string "True", which is what the report parameter receives.
            parameters.Add(new ReportParameter("ParamIsHidden_Bedrag", true.ToString()));
            return parameters;
        }


        protected override object CreateDataSource(string hoofdgroep, Subgroepering subgroep)
        {
            switch (subgroep)
            {
                case Subgroepering.Registratie:
                    // One row per registration, sorted by date, then werkcode ID, then article
                    // code. A missing Werkcode or Artikel yields a null key, which the default
                    // comparer sorts first.
                    return dagregistraties
                        .OrderBy(d => d.Datum)
                        .ThenBy(d => d.Werkcode?.ID)
                        .ThenBy(d => d.Artikel?.Code)
                        .Select(d =>
                        {
                            // The open amount is computed here rather than read from the
                            // registration. For example, 3 open at a unit price of 12.50 gives
                            // 37.50.
                            return new ReportView(
                                d.Datum,
                                d.Jaarcode,
                                d.Werkcodegroep,
                                d.Relatie, 
                                d.Entiteit,
                                d.Item,
                                d.Personeelslid,
                                d.Toelichting,
                                d.Aantal,
                                d.AantalOpen,
                                d.Eenheidsprijs,
                                d.AantalOpen * d.Eenheidsprijs);
                        });

                case Subgroepering.Werkcode:
                    // An exact, case-sensitive string comparison. Any hoofdgroep other than
                    // "Groep" or "Boekjaar" falls through to the ungrouped-by-extra-key branch.
                    if (hoofdgroep == "Groep")
                    {
                        // Rows with the same relatie, entiteit, item and werkcodegroep collapse
                        // into one row. Aantal, AantalOpen and the open amount are summed across
                        // each group.
                        return dagregistraties
                            .GroupBy(d => new { d.Relatie, d.Entiteit, d.Item, Groep = d.Werkcodegroep })
                            .Select(g =>
                            {
                                // This overload has no unit-price argument. The constructor
                                // derives the unit price from the summed totals.
                                return new ReportView(
                                    boekjaar: null,
                                    groep: g.Key.Groep,
                                    relatie: g.Key.Relatie,
                                    entiteit: g.Key.Entiteit,
                                    item: g.Key.Item,
                                    aantal: g.Sum(d => d.Aantal),
                                    aantalOpen: g.Sum(d => d.AantalOpen),
                                    bedragOpen: g.Sum(d => d.AantalOpen * d.Eenheidsprijs));
                            });
                    }

                    else if (hoofdgroep == "Boekjaar")
                    {
                        // Same totals, but split per jaarcode instead of per werkcodegroep. The
                        // jaarcode ends up in the Boekjaar column.
                        return dagregistraties
                            .GroupBy(d => new { d.Relatie, d.Entiteit, d.Item, d.Jaarcode })
                            .Select(g =>
                            {
                                return new ReportView(
                                    boekjaar: g.Key.Jaarcode,
                                    groep: null,
                                    relatie: g.Key.Relatie,
                                    entiteit: g.Key.Entiteit,
                                    item: g.Key.Item,
                                    aantal: g.Sum(d => d.Aantal),
                                    aantalOpen: g.Sum(d => d.AantalOpen),
                                    bedragOpen: g.Sum(d => d.AantalOpen * d.Eenheidsprijs));
                            });
                    }

                    else
                    {
                        // Neither groep nor boekjaar is part of the key here. Each relatie,
                        // entiteit and item combination therefore gets a single total row.
                        return dagregistraties
                            .GroupBy(d => new { d.Relatie, d.Entiteit, d.Item })
                            .Select(g =>
                            {
                                return new ReportView(
                                    boekjaar: null,
                                    groep: null,
                                    relatie: g.Key.Relatie,
                                    entiteit: g.Key.Entiteit,
                                    item: g.Key.Item,
                                    aantal: g.Sum(d => d.Aantal),
                                    aantalOpen: g.Sum(d => d.AantalOpen),
                                    bedragOpen: g.Sum(d => d.AantalOpen * d.Eenheidsprijs));
                            });
                    }


                // Any other Subgroepering value yields null, which becomes the dataset value
                // handed to the report.
                default:
                    return null;
            }
        }


        /// <summary>
        /// A flat row type for the report dataset. Domain objects are turned into display strings
        /// up front so the report only binds plain text and decimals.
        /// </summary>
        public class ReportView
        {
            public string Datum { get; private set; }
            public string Boekjaar { get; private set; }
            public string Groep { get; private set; }
            public string Relatie { get; private set; }
            public string Entiteit { get; private set; }
            public string Item { get; private set; }
            public string Personeelslid { get; private set; }
            public string Toelichting { get; private set; }
            public decimal Aantal { get; private set; }
            public decimal AantalOpen { get; private set; }
            public decimal Eenheidsprijs { get; private set; }
            public decimal BedragOpen { get; private set; }


            public ReportView(

                DateTime? datum,
                int? boekjaar,
                string groep,
                Relatie relatie,
                Entiteit entiteit,
                string item,
                Personeelslid personeelslid,
                string toelichting,
                decimal aantal,
                decimal aantalOpen,
                decimal eenheidsprijs,
                decimal bedragOpen)
            {
                Datum = VariableManager.FormatDatumKortMetDag(datum);
                // A null year stays null instead of becoming an empty string.
                Boekjaar = boekjaar != null ? boekjaar.ToString() : null;
                Groep = groep;
                // Relatie, Entiteit and Personeelslid may be null, as they are on summary rows.
                // The null-conditional operators turn them into null text.
                Relatie = relatie?.ToString();
                Entiteit = entiteit?.ToString();
                Item = item;
                Personeelslid = personeelslid?.DisplayText;
                Toelichting = toelichting;
                Aantal = aantal;
                AantalOpen = aantalOpen;
                Eenheidsprijs = eenheidsprijs;
                BedragOpen = bedragOpen;
            }


            /// <summary>
            /// Summary-row constructor. The unit price is a weighted average of the open
            /// quantities. For example, 2 open at 10 and 3 open at 20 give bedragOpen 80 over
            /// aantalOpen 5, so 16. When aantalOpen is 0 the price is set to 0, since decimal
            /// division by zero would throw.
            /// </summary>
            public ReportView(
                int? boekjaar,
                string groep,
                Relatie relatie,
                Entiteit entiteit,
                string item,
                decimal aantal,
                decimal aantalOpen,
                decimal bedragOpen) : this(
                    datum: null,
                    boekjaar,
                    groep,
                    relatie: relatie,
                    entiteit,
                    item,
                    personeelslid: null,
                    toelichting: null,
                    aantal,
                    aantalOpen,
                    aantalOpen != 0 ? bedragOpen / aantalOpen : 0,
                    bedragOpen)
            {
            }
        }
    }
}
