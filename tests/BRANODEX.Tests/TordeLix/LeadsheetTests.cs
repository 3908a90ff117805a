using System.Data;
using System.Linq;
using BRANODEX.Tests.BBLibrary;
using Microsoft.Reporting.WinForms;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    public class LeadsheetTests
    {
        [Fact]
        public void ALeadsheetSumsTheCorrectionsPerKindAndPrintsItsLinesRemarksAndDocuments()
        {
            var db = TordeLixDatabase.Create(
                "CREATE TABLE bb_LeadsheetSubCodes (RubriekSjabloon VARCHAR(60), LeadsheetCode VARCHAR(20), SubCode VARCHAR(20))",
                "CREATE TABLE bb_leadsheet_documents (CompanyID INTEGER, Year INTEGER, Period INTEGER, RBE VARCHAR(1), ReportingCode VARCHAR(20), doc_id INTEGER)",
                "CREATE TABLE tblDocs (Doc_id INTEGER, Naam VARCHAR(60), Ond VARCHAR(60), DatumImport DATETIME)",
                "INSERT INTO bb_LeadsheetSubCodes VALUES ('Standaard', 'L1', '101'), ('Standaard', 'L1', '102'), ('Standaard', 'L8', '801')",
                "INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, CurrencyValue, RBE, Priority, Recat, Remark) VALUES " +
                "(7, '1000', 2024, 12, 500, 1, 'R', 0, 'N', 'kas geteld'), (7, '1000', 2024, 12, -20, 1, 'R', 1, 'N', NULL), (7, '1000', 2024, 12, 5, 1, 'R', 2, 'F', NULL), " +
                "(7, '1100', 2024, 12, 300, 1, 'R', 0, 'N', NULL), (7, '1100', 2024, 12, 40, 1, 'R', 1, 'Y', NULL), (7, '8000', 2024, 12, -900, 1, 'R', 0, 'N', NULL), " +
                "(7, '1000', 2024, 11, 999, 1, 'R', 0, 'N', NULL)",
                "INSERT INTO tblDocs VALUES (3, 'telling.pdf', 'Kasopname', '2024-12-31')",
                "INSERT INTO bb_leadsheet_documents VALUES (7, 2024, 0, 'R', 'L1', 3)");
            string connectionString = TordeLixDatabase.ConnectionString(db);

            Assert.Equal(12, LeadsheetGegevens.LaatstePeriode(connectionString, 7, 2024));
            var data = LeadsheetGegevens.Lees(connectionString, 7, 2024, 12, "L1", "Standaard", "NL");

            Assert.Equal(new[] { "1000:500:-20:0:5:480", "1100:300:0:40:0:340" }, data.Balance.Rows.Cast<DataRow>()
                .Select(r => string.Join(":", r["JournalCode"], r["AmountVal"], r["Journaal"], r["Herrub"], r["Fiscaal"], r["Saldo"])).ToArray());
            Assert.Equal("kas geteld", data.Opmerking.Rows.Cast<DataRow>().Single()["Remark"]);
            string print = RapportenTests.Render("Leadsheet", new[] { "Omschrijving", "Code", "Periode", "Naam" }.Select(n => new ReportParameter(n, n, false)),
                new ReportDataSource("Balance", data.Balance), new ReportDataSource("Aantekeningen", data.Aantekeningen), new ReportDataSource("Instructies", data.Instructies),
                new ReportDataSource("Documenten", data.Documenten), new ReportDataSource("Opmerkingen", data.Opmerking));
            Assert.Contains(print.Split('\n'), line => line.Contains("telling.pdf") && line.Contains("Kasopname"));
        }
    }
}
