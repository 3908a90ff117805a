/*
 * Feeds invoice data into a ReportViewer LocalReport made of a main report and four named
 * subreports. PrepareForRendering stores the invoice, loads the report definitions and builds two
 * in-memory lists: formatted invoice or specification lines, and formatted VAT rows. It must run
 * before the report renders. As the report runs, each subreport raises SubreportProcessing. The
 * handler answers each one from those stored lists, filtering lines by the relation and group
 * parameters the parent report passes down. Cleanup detaches the handler so the report no longer
 * calls back into this instance.
 */
using Microsoft.Reporting.WinForms;
using BRANODEX.Facturatie.Domain;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.BusinessLogic
{
    public class ReportViewerService
    {
        private LocalReport localReport;

        private Factuur factuur;

        private bool isSpecificatie;

        /// <summary>
        /// Materialized list shared by all subreport callbacks. It is filled by CreateDataSources
        /// and read repeatedly during one render.
        /// </summary>
        private IEnumerable<FactuurregelView> factuurregels;

        /// <summary>
        /// Set only on the regular invoice path, then returned unchanged to the totals subreport.
        /// </summary>
        private IEnumerable<BtwRegelView> btwRegels;

        public ReportViewerService(LocalReport localReport)
        {
            this.localReport = localReport;
            // Subscribed for the lifetime of this instance. Cleanup is the only place that
            // unsubscribes.
            this.localReport.SubreportProcessing += OnSubreportProcessing;
        }

        public void PrepareForRendering(Factuur factuur, bool isSpecificatie, ReportRdlcData rdlcData)
        {
            this.factuur = factuur;
            this.isSpecificatie = isSpecificatie;

            LoadReportDefinitions(rdlcData);
            CreateDataSources();
        }

        public void Cleanup()
        {
            if (localReport == null) return;

            // Unsubscribing before dropping the reference stops the report from calling the
            // handler after cleanup. A second call returns early because the field is then null.
            localReport.SubreportProcessing -= OnSubreportProcessing;
            localReport = null;
        }

        /// <summary>
        /// The subreport names here must equal the ReportPath cases in OnSubreportProcessing, or
        /// that subreport receives no data. Null parts are skipped, leaving whatever definition was
        /// loaded before.
        /// </summary>
        private void LoadReportDefinitions(ReportRdlcData rdlcData)
        {
            if (rdlcData == null) return;

            if (rdlcData.FactuurReport != null) localReport.LoadReportDefinition(rdlcData.FactuurReport);
            if (rdlcData.RelatiegroepenReport != null) localReport.LoadSubreportDefinition("RelatiegroepenReport", rdlcData.RelatiegroepenReport);
            if (rdlcData.FactuurgroepenReport != null) localReport.LoadSubreportDefinition("FactuurgroepenReport", rdlcData.FactuurgroepenReport);
            if (rdlcData.FactuurregelsReport != null) localReport.LoadSubreportDefinition("FactuurregelsReport", rdlcData.FactuurregelsReport);
            if (rdlcData.FactuurtotaalReport != null) localReport.LoadSubreportDefinition("FactuurtotaalReport", rdlcData.FactuurtotaalReport);
        }

        /// <summary>
        /// Formats every value once up front. Amounts and percentages go through an instance built
        /// from the invoice, while dates and decimals use static helpers. With no invoice, the
        /// previous lists are kept.
        /// </summary>
        private void CreateDataSources()
        {
            if (factuur == null) return;

            var variableManager = new VariableManager(factuur);

            // Specification mode shows Specificatieregels instead of Factuurregels and returns
            // early. btwRegels is not touched here and keeps its earlier value.
            if (isSpecificatie)
            {
                factuurregels = factuur.Specificatieregels.Select(f => new FactuurregelView()
                {
                    Datum = VariableManager.FormatDatumKort(f.Datum),
                    IsArtikel = f.IsArtikel,
                    Volgnummer = f.Volgnummer,
                    Omschrijving = f.Omschrijving,
                    Toelichting = f.Toelichting,
                    Relatie = f.Relatie,
                    Groep = f.Groep,
                    Persoon = f.Persoon,
                    Werkcode = f.Werkcode,
                    Functie = f.Functie,
                    Aantal = VariableManager.FormatDecimal(f.Aantal),
                    Eenheid = f.Eenheid,
                    Tarief = variableManager.FormatBedrag(f.Eenheidsprijs),
                    Btw = variableManager.FormatPercentage(f.BtwPercentage),
                    Bedrag = variableManager.FormatBedrag(f.Bedrag),
                }).ToList();

                return;
            }

            factuurregels = factuur.Factuurregels.Select(f => new FactuurregelView()
            {
                Datum = VariableManager.FormatDatumKort(f.Datum),
                IsArtikel = f.IsArtikel,
                Volgnummer = f.Volgnummer,
                Omschrijving = f.Omschrijving,
                Toelichting = f.Toelichting,
                Relatie = f.Relatie,
                Groep = f.Groep,
                Persoon = f.Persoon,
                Werkcode = f.Werkcode,
                Functie = f.Functie,
                Aantal = VariableManager.FormatDecimal(f.Aantal),
                Eenheid = f.Eenheid,
                Tarief = variableManager.FormatBedrag(f.Eenheidsprijs),
                Btw = variableManager.FormatPercentage(f.BtwPercentage),
                Bedrag = variableManager.FormatBedrag(f.Bedrag),
            }).ToList();

            // With reverse-charged VAT, a single row with a fixed label replaces all per-rate
            // rows.
            if (factuur.IsBtwVerlegd)
            {
                btwRegels = new List<BtwRegelView>()
                {
                    new BtwRegelView()
                    {
                        Omschrijving = "BTW",
                        BtwBedrag = "Verlegd",
                    }
                };
            }
            else
            {
                // Sorts rows by rate ascending, so a 9 percent row precedes a 21 percent row. Each
                // row gets its label from CreateBtwTekst.
                btwRegels = factuur.BtwRegels
                    .OrderBy(b => b.BtwPercentage)
                    .Select(b => new BtwRegelView()
                    {
                        Omschrijving = variableManager.CreateBtwTekst(b),
                        BtwBedrag = variableManager.FormatBedrag(b.BtwBedrag),
                    }).ToList();
            }
        }

        /// <summary>
        /// Each case binds one data source under the subreport's first declared dataset name. An
        /// unrecognized ReportPath gets none.
        /// </summary>
        private void OnSubreportProcessing(object sender, SubreportProcessingEventArgs e)
        {
            switch (e.ReportPath)
            {
                case "RelatiegroepenReport":
                    {
                        // Grouping on the value itself gives the distinct relations. For example,
                        // B, A, B becomes rows A and B.
                        var relatiegroepen = factuurregels
                            .Select(f => f.Relatie)
                            .GroupBy(f => f)
                            .Select(g => new { Naam = g.Key })
                            .OrderBy(g => g.Naam);

                        e.DataSources.Add(new ReportDataSource()
                        {
                            Value = relatiegroepen,
                            Name = e.DataSourceNames[0],
                        });
                    }
                    break;

                case "FactuurgroepenReport":
                    {
                        // The parent report passes the current relation. A null value disables the
                        // relation filter, so every line's group is listed.
                        string relatie = Convert.ToString(e.Parameters["RelatieParam"].Values[0]);

                        var factuurgroepen = factuurregels
                            .Where(f => relatie == null || f.Relatie == relatie)
                            .Select(f => f.Groep)
                            .GroupBy(f => f)
                            .Select(g => new { Naam = g.Key })
                            .OrderBy(g => g.Naam);

                        e.DataSources.Add(new ReportDataSource()
                        {
                            Value = factuurgroepen,
                            Name = e.DataSourceNames[0],
                        });
                    }
                    break;

                case "FactuurregelsReport":
                    {
                        var relatie = Convert.ToString(e.Parameters["RelatieParam"].Values[0]);
                        var groep = Convert.ToString(e.Parameters["GroepParam"].Values[0]);

                        // Sorting on IsArtikel puts non-article lines first (false before true),
                        // then orders by Volgnummer. For example, (true,1), (false,3), (false,2)
                        // becomes (false,2), (false,3), (true,1).
                        var regels = factuurregels
                            .Where(f => (relatie == null || f.Relatie == relatie) && (groep == null || f.Groep == groep))
                            .OrderBy(f => f.IsArtikel)
                            .ThenBy(f => f.Volgnummer);

                        e.DataSources.Add(new ReportDataSource()
                        {
                            Value = regels,
                            Name = e.DataSourceNames[0],
                        });
                    }
                    break;

                case "FactuurtotaalReport":
                    {
                        // This subreport needs no parameters; it always receives the whole VAT
                        // list built for the invoice.
                        e.DataSources.Add(new ReportDataSource()
                        {
                            Value = btwRegels,
                            Name = e.DataSourceNames[0],
                        });
                    }
                    break;
            }
        }
    }
}
