/*
 * Builds the rows for the shared Registraties RDLC report, showing registered quantities and
 * stored amounts. CreateParameters hides the AantalOpen and BedragOpen columns, which only the
 * open-registrations variant fills. CreateDataSource returns one row per registration for the
 * Registratie subgroup. For the Werkcode subgroup it sums Aantal and Bedrag per relatie, entiteit
 * and item, plus werkcodegroep or jaarcode depending on hoofdgroep. Each result is a ReportView
 * with display-ready text.
 */
using Microsoft.Reporting.WinForms;
using Microsoft.SqlServer.Server;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class ReportRegistratiesViewModel : ReportRegistratiesViewModelBase
    {
        /// <summary>
        /// Held by reference. The deferred LINQ queries enumerate it only when the report reads the
        /// data source.
        /// </summary>
        List<Dagregistratie> dagregistraties;


        public ReportRegistratiesViewModel(string reportTitle, List<Dagregistratie> dagregistraties) :
            base("PM_Facturatie.Reports.Overzichten.Registraties.rdlc", reportTitle)
        {
            this.dagregistraties = dagregistraties;
        }


        protected override List<ReportParameter> CreateParameters(string hoofdgroep)
        {
            var parameters = base.CreateParameters(hoofdgroep);
            // Both columns are hidden because this ReportView has no AantalOpen or BedragOpen
            // properties.
            parameters.Add(new ReportParameter("ParamIsHidden_AantalOpen", true.ToString()));
            parameters.Add(new ReportParameter("ParamIsHidden_BedragOpen", true.ToString()));
            return parameters;
        }


        protected override object CreateDataSource(string hoofdgroep, Subgroepering subgroep)
        {
            switch (subgroep)
            {
                case Subgroepering.Registratie:
                    // Sorted by date, then werkcode ID, then article code. Null keys from a
                    // missing Werkcode or Artikel sort first.
                    return dagregistraties
                        .OrderBy(d => d.Datum)
                        .ThenBy(d => d.Werkcode?.ID)
                        .ThenBy(d => d.Artikel?.Code)
                        .Select(d =>
                        {
                            // The amount comes from the registration's own Bedrag, not from Aantal
                            // times Eenheidsprijs. The two can therefore differ if Bedrag was set
                            // separately.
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
                                d.Eenheidsprijs,
                                d.Bedrag);
                        });

                case Subgroepering.Werkcode:
                    // The exact string "Groep" selects werkcodegroep as the extra grouping key.
                    // Any other unmatched value reaches the final else.
                    if (hoofdgroep == "Groep") {
                        // Each group becomes one row with summed Aantal and Bedrag. Groep is
                        // filled from the key and Boekjaar is left empty.
                        return dagregistraties
                            .GroupBy(d => new { d.Relatie, d.Entiteit, d.Item, Groep = d.Werkcodegroep })
                            .Select(g =>
                            {
                                return new ReportView(
                                    boekjaar: null,
                                    groep: g.Key.Groep,
                                    relatie: g.Key.Relatie,
                                    entiteit: g.Key.Entiteit,
                                    item: g.Key.Item,
                                    aantal: g.Sum(d => d.Aantal),
                                    bedrag: g.Sum(d => d.Bedrag));
                            });
                    }

                    else if (hoofdgroep == "Boekjaar")
                    {
                        // The jaarcode replaces werkcodegroep as the extra key and is shown as
                        // Boekjaar.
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
                                    bedrag: g.Sum(d => d.Bedrag));
                            });
                    }

                    else
                    {
                        // Totals per relatie, entiteit and item only, with both groep and boekjaar
                        // left empty.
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
                                    bedrag: g.Sum(d => d.Bedrag));
                            });
                    }


                // Other subgroup values produce no data and pass null to the report.
                default:
                    return null;
            }
        }


        /// <summary>
        /// A flat report row. Dates, domain objects and years are converted to strings here so the
        /// RDLC only binds text and decimals.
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
            public decimal Eenheidsprijs { get; private set; }
            public decimal Bedrag { get; private set; }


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
                decimal eenheidsprijs,
                decimal bedrag)
            {
                Datum = VariableManager.FormatDatumKortMetDag(datum);
                // A missing year stays null rather than an empty string.
                Boekjaar = boekjaar != null ? boekjaar.ToString() : null;
                Groep = groep;
                // Null relatie, entiteit or staff member, as on summary rows, gives null text.
                Relatie = relatie?.ToString();
                Entiteit = entiteit?.ToString();
                Item = item;
                Personeelslid = personeelslid?.DisplayText;
                Toelichting = toelichting;
                Aantal = aantal;
                Eenheidsprijs = eenheidsprijs;
                Bedrag = bedrag;
            }


            /// <summary>
            /// Summary-row constructor. The unit price is the average of the summed totals. For
            /// example, a Bedrag of 150 over an Aantal of 6 gives 25. A total Aantal of 0 yields a
            /// price of 0 instead of a decimal division-by-zero exception.
            /// </summary>
            public ReportView(
                int? boekjaar,
                string groep,
                Relatie relatie,
                Entiteit entiteit,
                string item,
                decimal aantal,
                decimal bedrag) : this(
                    datum: null,
                    boekjaar,
                    groep,
                    relatie: relatie,
                    entiteit,
                    item,
                    personeelslid: null,
                    toelichting: null,
                    aantal,
                    aantal != 0 ? bedrag / aantal : 0,
                    bedrag)
            {
            }
        }
    }
}
