using System.Collections.Generic;
using System.Linq;
using System.Threading;
using Microsoft.Reporting.WinForms;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Printable overview of the invoices chosen on the invoice analysis screen, with their
    /// basis, registration value and difference.
    /// </summary>
    public class ReportFacturenViewModel : DialogViewModel
    {
        public const string ReportResourceName = "PM_Facturatie.Reports.Overzichten.Facturen.rdlc";

        private readonly string reportTitle;
        private readonly List<FactuurView> facturen;

        public ReportFacturenViewModel(string reportTitle, List<FactuurView> facturen)
        {
            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 900;
            InitialHeight = 720;
            WindowTitle = "Overzicht";
            this.reportTitle = reportTitle;
            this.facturen = facturen;
        }

        public ReportConfiguration GetReportConfiguration()
        {
            return new ReportConfiguration()
            {
                ReportResourceName = ReportResourceName,
                DataSource = new ReportDataSource()
                {
                    Name = "DataSet",
                    Value = CreateDataSource()
                },
                Parameters = new List<ReportParameter>()
                {
                    new ReportParameter("ParamLanguage", Thread.CurrentThread.CurrentUICulture.Name),
                    new ReportParameter("ParamTitle", reportTitle)
                }
            };
        }

        public List<ReportView> CreateDataSource()
        {
            return facturen
                .OrderBy(f => f.Factuur.Datum)
                .ThenBy(f => f.Factuur.Referentie)
                .Select(f => new ReportView
                {
                    Referentie = f.Factuur.Referentie,
                    Datum = VariableManager.FormatDatumKortMetDag(f.Factuur.Datum),
                    Relatie = f.Factuur.Relatie?.ToString(),
                    Entiteit = f.Factuur.Entiteit?.ToString(),
                    Bedrag = f.Factuur.BedragExBtw,
                    BedragFacturaties = f.BedragFacturaties,
                    BedragRegistraties = f.BedragRegistraties,
                    BedragVerschil = f.BedragVerschil
                })
                .ToList();
        }

        public class ReportView
        {
            public string Referentie { get; set; }
            public string Datum { get; set; }
            public string Relatie { get; set; }
            public string Entiteit { get; set; }
            public decimal Bedrag { get; set; }
            public decimal BedragFacturaties { get; set; }
            public decimal BedragRegistraties { get; set; }
            public decimal BedragVerschil { get; set; }
        }
    }
}
