using System.Data;
using System.IO;
using System.Linq;
using BB_Library;
using BRANODEX.Services.Statistics;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Core;
using Xunit;

namespace BRANODEX.Tests.BBLibrary
{
    [Collection("ConfigService")]
    public class ImportTests
    {
        [Fact]
        public void ATextTrialBalanceReplacesThePeriodAndAddsNewAccountsInEveryLanguage()
        {
            using (new ConfigSandbox())
            {
                SettingsInit.Current.statisticsServiceLocatie = StatisticsServiceLocatie.none;
                var db = OdbcTestDatabase.Create(
                    "CREATE TABLE bb_settings (LanguageID VARCHAR(2), LinkCharacter VARCHAR(1))",
                    "CREATE TABLE klanten (RelatieID INTEGER, FDFID INTEGER, XmlAuditFile INTEGER)",
                    "CREATE TABLE bb_fdf (FDFID INTEGER, FDFName VARCHAR(40), Format INTEGER, InLine VARCHAR(1), Version VARCHAR(10), Macro VARCHAR(10), Remark VARCHAR(40), " +
                    "JournalCodeFormat VARCHAR(5), DescriptionFormat VARCHAR(5), AmountDebitFormat VARCHAR(5), AmountCreditFormat VARCHAR(5), RgsCodeFormat VARCHAR(5), YearFormat VARCHAR(5), " +
                    "PeriodFormat VARCHAR(5), RBEFormat VARCHAR(5), PriorityFormat VARCHAR(5), RemarkFormat VARCHAR(5), CodeFormat VARCHAR(5), RecatFormat VARCHAR(5), VisitedFormat VARCHAR(5), " +
                    "GlobalTag VARCHAR(10), RowTag VARCHAR(10), LinkCharacter VARCHAR(1), SkipLineFormat VARCHAR(20), HeaderLines INTEGER, NegativeCredit BIT, DecimalPoint VARCHAR(1), NumberOfSheets INTEGER)",
                    "CREATE TABLE bb_accountscheme (CompanyID INTEGER, JournalCode VARCHAR(20), Description VARCHAR(60), ReportingCode VARCHAR(20), LanguageID VARCHAR(2), InsertLanguageID VARCHAR(2), LastImportedDescription VARCHAR(60), RgsCode VARCHAR(50))",
                    "CREATE TABLE bb_bridge (CompanyID INTEGER, JournalCode VARCHAR(20), BridgeCode VARCHAR(20))",
                    "CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(20), PLB VARCHAR(1), LanguageID VARCHAR(2))",
                    "CREATE TABLE bb_languages (LanguageID VARCHAR(2))",
                    "CREATE TABLE bb_balance (CompanyID INTEGER, JournalCode VARCHAR(20), Year INTEGER, Period INTEGER, Amount FLOAT, CurrencyValue FLOAT, RBE VARCHAR(1), Priority INTEGER, Remark VARCHAR(200), Code VARCHAR(20), Visited VARCHAR(1), Recat VARCHAR(1), UserID INTEGER, JournaalpostVolgnummer INTEGER)",
                    "CREATE TABLE bb_currency (CurrencyID VARCHAR(3), Year INTEGER, Period INTEGER, CurrencyValueP FLOAT, CurrencyValueB FLOAT, FloatNumber FLOAT, RBE VARCHAR(1))",
                    "CREATE TABLE bb_currencydescription (CurrencyID VARCHAR(3), CurrencyName VARCHAR(40))",
                    "CREATE TABLE bb_company (CompanyID INTEGER, CurrencyID VARCHAR(3))",
                    "INSERT INTO bb_settings VALUES ('NL', ';')",
                    "INSERT INTO klanten VALUES (7, 5, NULL)",
                    "INSERT INTO bb_fdf (FDFID, FDFName, Format, InLine, JournalCodeFormat, DescriptionFormat, AmountDebitFormat, AmountCreditFormat, HeaderLines, LinkCharacter, DecimalPoint, NegativeCredit) " +
                    "VALUES (5, 'Tekst', 2, 'N', '1', '2', '3', '4', 1, ';', ',', 0)",
                    "INSERT INTO bb_languages VALUES ('NL'), ('EN')",
                    "INSERT INTO bb_accountscheme (CompanyID, JournalCode, Description, LanguageID, LastImportedDescription) VALUES (7, '1000', 'Kas', 'NL', 'Kas'), (7, '1000', 'Cash', 'EN', 'Kas')",
                    "INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, RBE, Priority) VALUES (7, '4000', 2024, 12, 10, 'R', 0)");
                OdbcTestDatabase.KnowColumns(db, "bb_accountscheme", "CompanyID:int", "JournalCode:varchar", "Description:varchar", "ReportingCode:varchar", "LanguageID:varchar",
                    "InsertLanguageID:varchar", "LastImportedDescription:varchar", "RgsCode:varchar");
                OdbcTestDatabase.KnowColumns(db, "bb_bridge", "CompanyID:int", "JournalCode:varchar", "BridgeCode:varchar");
                OdbcTestDatabase.KnowColumns(db, "bb_balance", "CompanyID:int", "JournalCode:varchar", "Year:int", "Period:int", "Amount:float", "CurrencyValue:float",
                    "RBE:varchar", "Priority:int", "Remark:varchar", "Code:varchar", "Visited:varchar", "Recat:varchar", "UserID:int", "JournaalpostVolgnummer:int");
                string file = Path.GetTempFileName();
                File.WriteAllLines(file, new[] { "Rekening;Omschrijving;Debet;Credit", "1000;Kas;150,25;", "8000;Omzet;;99", ";Totaal;150,25;99" });

                Assert.True(new BBLib { Database = db }.ImportBalance(file, BBLib.BalanceType.Real, true, 7, 2024, 12, new DataBase.progressFunc((waarde, bereik) => { })));

                var balans = new DataTable();
                db.GetData("SELECT JournalCode, Amount, RBE, Priority FROM bb_balance ORDER BY JournalCode", balans);
                Assert.Equal(new[] { "1000 150.25 R 0", "8000 -99 R 0" }, balans.Rows.Cast<DataRow>()
                    .Select(r => string.Join(" ", r.ItemArray.Select(v => System.Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)))).ToArray());
                Assert.Equal(2, db.GetCount("bb_accountscheme", "JournalCode = '8000' AND InsertLanguageID = 'NL'"));
            }
        }
    }
}
