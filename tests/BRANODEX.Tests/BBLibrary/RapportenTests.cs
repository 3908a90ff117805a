using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using BB_Library;
using Microsoft.Reporting.WinForms;
using Xunit;

namespace BRANODEX.Tests.BBLibrary
{
    public class RapportenTests
    {
        /// <summary>Renders a report definition of BB_Library (resource BB_Library.Rapporten.name.rdlc) with the given parameters and data.</summary>
        internal static string Render(string name, IEnumerable<ReportParameter> parameters, params ReportDataSource[] data)
        {
            string file = Path.Combine(Path.GetTempPath(), name + System.Guid.NewGuid().ToString("N") + ".rdlc");
            using (Stream resource = typeof(BBLib).Assembly.GetManifestResourceStream("BB_Library.Rapporten." + name + ".rdlc"))
            using (Stream copy = File.Create(file))
                resource.CopyTo(copy);
            var report = new LocalReport { ReportPath = file };
            foreach (ReportDataSource source in data)
                report.DataSources.Add(source);
            report.SetParameters(parameters);
            return PdfText(report.Render("PDF", null, out _, out _, out _, out _, out _));
        }

        /// <summary>The text of a rendered PDF, line by line.</summary>
        internal static string PdfText(byte[] pdf)
        {
            using (var document = UglyToad.PdfPig.PdfDocument.Open(pdf))
                return string.Join("\n", document.GetPages().Select(page => UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor.ContentOrderTextExtractor.GetText(page)));
        }

        private static IEnumerable<ReportParameter> Parameters(params string[] names) => names.Select(n => new ReportParameter(n, n + "-waarde", false));

        [Fact]
        public void TheReportsTakeTheParametersAndDataTheirCallersGive()
        {
            var correcties = new PrintDataSet.CorrectiePostenDataTable();
            var regel = correcties.NewCorrectiePostenRow();
            regel.JournalCode = "1000";
            regel.Saldo = 150.25;
            correcties.AddCorrectiePostenRow(regel);
            string[] saldibalans = { "Titel", "Naam", "Periode", "Zoekcode", "Gebruiker", "ParamLanguage", "Titel" };

            Assert.Contains("1000", Render("PrintBalansMetZonderCorrecties", Parameters(saldibalans), new ReportDataSource("PrintDataSet", correcties)));
            Assert.Contains("Naam: Naam-waarde", Render("CorrectiePosten", Parameters(saldibalans), new ReportDataSource("PrintDataSet", correcties)));
            Assert.Contains("Code: Code-waarde", Render("JournaalPosten", Parameters(saldibalans.Concat(new[] { "Code" }).ToArray()), new ReportDataSource("Journaalpost", new System.Data.DataTable())));
            Assert.Contains("BJ5: BJ5-waarde", Render("CijferVergelijking", Parameters("Naam", "Zoekcode", "Periode", "Gebruiker", "ParamLanguage", "BJ1", "BJ2", "BJ3", "BJ4", "BJ5", "NewLine", "Titel"),
                new ReportDataSource("Balansen", new NewDataSet.MeerJarenBalansDataTable())));
            Assert.Throws<LocalProcessingException>(() => Render("CorrectiePosten", Parameters("Onbekend")));
        }
    }
}
