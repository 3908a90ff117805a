/*
 * Feeds the Registraties report with rows built from a list of facturaties handed in at
 * construction. The base class requests parameters and a data source per hoofdgroep and
 * subgroepering. The parameters added here hide the open-count and open-amount columns. The data
 * source either lists each facturatie in date order or totals them per relatie, entiteit and item,
 * optionally split by werkcodegroep or jaarcode. Every row is a ReportView, which turns domain
 * objects into display strings and, for totals, derives an average unit price.
 */
using Microsoft.Reporting.WinForms;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class ReportFacturatiesViewModel : ReportRegistratiesViewModelBase
    {
        /// <summary>
        /// Held as given and queried with LINQ to Objects each time a data source is requested.
        /// </summary>
        private List<BRANODEX.Facturatie.Domain.Facturatie> facturaties;

        /// <summary>
        /// The first argument is the resource name of the report definition; the title is passed
        /// through unchanged.
        /// </summary>
        public ReportFacturatiesViewModel(string reportTitle, List<BRANODEX.Facturatie.Domain.Facturatie> facturaties)
            : base("PM_Facturatie.Reports.Overzichten.Registraties.rdlc", reportTitle)
        {
            this.facturaties = facturaties;
        }

        protected override List<ReportParameter> CreateParameters(string hoofdgroep)
        {
            var reportParameters = base.CreateParameters(hoofdgroep);

            // true.ToString() yields "True", so both flags reach the report switched on.
            reportParameters.Add(new ReportParameter("ParamIsHidden_AantalOpen", true.ToString()));
            reportParameters.Add(new ReportParameter("ParamIsHidden_BedragOpen", true.ToString()));

            return reportParameters;
        }

        protected override object CreateDataSource(string hoofdgroep, Subgroepering subgroep)
        {
            switch (subgroep)
            {
                case Subgroepering.Registratie:
                    // One row per facturatie, ordered by date, then werkcode ID, then artikel
                    // code. A missing werkcode or artikel becomes a null key, which the default
                    // comparer sorts before any value on the same date.
                    return this.facturaties
                        .OrderBy(f => f.Dagregistratie.Datum)
                        .ThenBy(f => f.Dagregistratie.Werkcode == null ? null : f.Dagregistratie.Werkcode.ID)
                        .ThenBy(f => f.Dagregistratie.Artikel == null ? null : f.Dagregistratie.Artikel.Code)
                        .Select(f => new ReportView(f.Dagregistratie.Datum, f.Dagregistratie.Jaarcode, f.Dagregistratie.Werkcodegroep,
                            f.Dagregistratie.Relatie, f.Dagregistratie.Entiteit, f.Dagregistratie.Item, f.Dagregistratie.Personeelslid, f.Dagregistratie.Toelichting,
                            f.Aantal, f.Eenheidsprijs, f.Bedrag));
                case Subgroepering.Werkcode:
                    // Each hoofdgroep adds its own field to the grouping key. Rows with the same
                    // relatie, entiteit and item but different groups or years stay separate, and
                    // the matching column is filled in the row.
                    if (hoofdgroep == "Groep")
                    {
                        // The key compares Relatie and Entiteit with their own Equals. Groups keep
                        // the order in which their first facturatie appears, because no sort is
                        // applied here.
                        return this.facturaties.GroupBy(f => new { f.Dagregistratie.Relatie, f.Dagregistratie.Entiteit, f.Dagregistratie.Item, Groep = f.Dagregistratie.Werkcodegroep })
                            .Select(g => new ReportView(null, g.Key.Groep, g.Key.Relatie, g.Key.Entiteit, g.Key.Item, g.Sum(f => f.Aantal), g.Sum(f => f.Bedrag)));
                    }
                    else if (hoofdgroep == "Boekjaar")
                    {
                        return this.facturaties.GroupBy(f => new { f.Dagregistratie.Relatie, f.Dagregistratie.Entiteit, f.Dagregistratie.Item, f.Dagregistratie.Jaarcode })
                            .Select(g => new ReportView(g.Key.Jaarcode, null, g.Key.Relatie, g.Key.Entiteit, g.Key.Item, g.Sum(f => f.Aantal), g.Sum(f => f.Bedrag)));
                    }
                    else
                    {
                        // Any hoofdgroep other than "Groep" or "Boekjaar" totals only per relatie,
                        // entiteit and item, leaving both Boekjaar and Groep empty.
                        return this.facturaties.GroupBy(f => new { f.Dagregistratie.Relatie, f.Dagregistratie.Entiteit, f.Dagregistratie.Item })
                            .Select(g => new ReportView(null, null, g.Key.Relatie, g.Key.Entiteit, g.Key.Item, g.Sum(f => f.Aantal), g.Sum(f => f.Bedrag)));
                    }
                default:
                    // Any other subgroepering gives the report no data source.
                    return null;
            }
        }

        /// <summary>
        /// A flat row of display strings and decimals, so the report needs no access to the domain
        /// objects.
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

            public ReportView(DateTime? datum, int? boekjaar, string groep, Relatie relatie, Entiteit entiteit, string item, Personeelslid personeelslid, string toelichting, decimal aantal, decimal eenheidsprijs, decimal bedrag)
            {
                // The date is formatted by VariableManager; totals rows pass null here.
                this.Datum = VariableManager.FormatDatumKortMetDag(datum);
                // Null stays null so the report shows an empty cell rather than a number.
                this.Boekjaar = boekjaar.HasValue ? boekjaar.ToString() : null;
                this.Groep = groep;
                this.Relatie = relatie == null ? null : relatie.ToString();
                this.Entiteit = entiteit == null ? null : entiteit.ToString();
                this.Item = item;
                this.Personeelslid = personeelslid == null ? null : personeelslid.DisplayText;
                this.Toelichting = toelichting;
                this.Aantal = aantal;
                this.Eenheidsprijs = eenheidsprijs;
                this.Bedrag = bedrag;
            }

            /// <summary>
            /// Used for totals: there is no date, personeelslid or toelichting, and the unit price
            /// is derived from the sums. For example, Aantal 4 and Bedrag 100 give 25. An Aantal of
            /// 0 gives 0 instead of dividing by zero.
            /// </summary>
            public ReportView(int? boekjaar, string groep, Relatie relatie, Entiteit entiteit, string item, decimal aantal, decimal bedrag)
                : this(null, boekjaar, groep, relatie, entiteit, item, null, null, aantal, aantal == 0 ? 0M : bedrag / aantal, bedrag)
            {
            }
        }
    }
}
