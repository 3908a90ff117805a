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
        /// <summary>The tables a trial-balance import reads and writes, settings in Dutch, languages NL and EN.</summary>
        internal static DataBase Database(params string[] rows)
        {
            var db = OdbcTestDatabase.Create(new[] {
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
                "CREATE TABLE bb_transactions (CompanyID INTEGER, Year INTEGER, Period INTEGER, TransactionDate VARCHAR(20), JournalCode VARCHAR(20), Description VARCHAR(60), Amount FLOAT, PaymentRelationID VARCHAR(20))",
                "CREATE TABLE bb_paymentrelations (CompanyID INTEGER, PaymentRelationID VARCHAR(20), Type VARCHAR(1), Name VARCHAR(60), Contact VARCHAR(60), WebSite VARCHAR(60))",
                "CREATE TABLE bb_currency (CurrencyID VARCHAR(3), Year INTEGER, Period INTEGER, CurrencyValueP FLOAT, CurrencyValueB FLOAT, FloatNumber FLOAT, RBE VARCHAR(1))",
                "CREATE TABLE bb_currencydescription (CurrencyID VARCHAR(3), CurrencyName VARCHAR(40))",
                "CREATE TABLE bb_company (CompanyID INTEGER, CurrencyID VARCHAR(3))",
                "INSERT INTO bb_settings VALUES ('NL', ';')",
                "INSERT INTO bb_languages VALUES ('NL'), ('EN')" }.Concat(rows).ToArray());
            OdbcTestDatabase.KnowColumns(db, "bb_accountscheme", "CompanyID:int", "JournalCode:varchar", "Description:varchar", "ReportingCode:varchar", "LanguageID:varchar",
                "InsertLanguageID:varchar", "LastImportedDescription:varchar", "RgsCode:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_bridge", "CompanyID:int", "JournalCode:varchar", "BridgeCode:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_transactions", "CompanyID:int", "Year:int", "Period:int", "TransactionDate:varchar", "JournalCode:varchar", "Description:varchar", "Amount:float", "PaymentRelationID:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_paymentrelations", "CompanyID:int", "PaymentRelationID:varchar", "Type:varchar", "Name:varchar", "Contact:varchar", "WebSite:varchar");
            OdbcTestDatabase.KnowColumns(db, "bb_balance", "CompanyID:int", "JournalCode:varchar", "Year:int", "Period:int", "Amount:float", "CurrencyValue:float",
                "RBE:varchar", "Priority:int", "Remark:varchar", "Code:varchar", "Visited:varchar", "Recat:varchar", "UserID:int", "JournaalpostVolgnummer:int");
            return db;
        }

        internal static string[] Rows(DataBase db, string sql)
        {
            var table = new DataTable();
            db.GetData(sql, table);
            return table.Rows.Cast<DataRow>().Select(r => string.Join(" ", r.ItemArray.Select(v => System.Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)))).ToArray();
        }

        private static readonly DataBase.progressFunc Voortgang = (waarde, bereik) => { };
        [Fact]
        public void ATextTrialBalanceReplacesThePeriodAndAddsNewAccountsInEveryLanguage()
        {
            using (new ConfigSandbox())
            {
                SettingsInit.Current.statisticsServiceLocatie = StatisticsServiceLocatie.none;
                var db = Database(
                    "INSERT INTO klanten VALUES (7, 5, NULL)",
                    "INSERT INTO bb_fdf (FDFID, FDFName, Format, InLine, JournalCodeFormat, DescriptionFormat, AmountDebitFormat, AmountCreditFormat, HeaderLines, LinkCharacter, DecimalPoint, NegativeCredit) " +
                    "VALUES (5, 'Tekst', 2, 'N', '1', '2', '3', '4', 1, ';', ',', 0)",
                    "INSERT INTO bb_accountscheme (CompanyID, JournalCode, Description, LanguageID, LastImportedDescription) VALUES (7, '1000', 'Kas', 'NL', 'Kas'), (7, '1000', 'Cash', 'EN', 'Kas')",
                    "INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, RBE, Priority) VALUES (7, '4000', 2024, 12, 10, 'R', 0)");
                string file = Path.GetTempFileName();
                File.WriteAllLines(file, new[] { "Rekening;Omschrijving;Debet;Credit", "1000;Kas;150,25;", "8000;Omzet;;99", ";Totaal;150,25;99" });

                Assert.True(new BBLib { Database = db }.ImportBalance(file, BBLib.BalanceType.Real, true, 7, 2024, 12, Voortgang));

                Assert.Equal(new[] { "1000 150.25 R 0", "8000 -99 R 0" }, Rows(db, "SELECT JournalCode, Amount, RBE, Priority FROM bb_balance ORDER BY JournalCode"));
                Assert.Equal(2, db.GetCount("bb_accountscheme", "JournalCode = '8000' AND InsertLanguageID = 'NL'"));
            }
        }

        [Fact]
        public void LinesOfOneAccountAreAddedPerPriority()
        {
            using (new ConfigSandbox())
            {
                SettingsInit.Current.statisticsServiceLocatie = StatisticsServiceLocatie.none;
                var db = Database("INSERT INTO klanten VALUES (7, 5, NULL)",
                    "INSERT INTO bb_fdf (FDFID, FDFName, Format, InLine, JournalCodeFormat, DescriptionFormat, AmountDebitFormat, AmountCreditFormat, PriorityFormat, HeaderLines, LinkCharacter, DecimalPoint, NegativeCredit) " +
                    "VALUES (5, 'Tekst', 2, 'N', '1', '2', '3', '4', '5', 1, ';', ',', 0)");
                string file = Path.GetTempFileName();
                File.WriteAllLines(file, new[] { "Rekening;Omschrijving;Debet;Credit;Prioriteit", "1000;Kas;150,25;;0", "1000;Kas;10;;1", "1000;Kas;5;;0" });

                Assert.True(new BBLib { Database = db }.ImportBalance(file, BBLib.BalanceType.Real, true, 7, 2024, 12, Voortgang));

                Assert.Equal(new[] { "1000 155.25 0", "1000 10 1" }, Rows(db, "SELECT JournalCode, Amount, Priority FROM bb_balance ORDER BY Priority"));
            }
        }

        [Fact]
        public void AFixedWidthTrialBalanceIsCutAtItsPositionsAndSkipsLinesWithoutAnAccountNumber()
        {
            using (new ConfigSandbox())
            {
                SettingsInit.Current.statisticsServiceLocatie = StatisticsServiceLocatie.none;
                var db = Database("INSERT INTO klanten VALUES (7, 6, NULL)",
                    "INSERT INTO bb_fdf (FDFID, FDFName, Format, InLine, JournalCodeFormat, DescriptionFormat, AmountDebitFormat, AmountCreditFormat, HeaderLines, DecimalPoint, NegativeCredit) " +
                    "VALUES (6, 'Vast', 3, 'N', '1:4', '5:16', '17:26', '27:36', 1, ',', 0)");
                string file = Path.GetTempFileName();
                string regel(string rekening, string omschrijving, string debet, string credit) => string.Format("{0,-4}{1,-12}{2,10}{3,10}", rekening, omschrijving, debet, credit);
                File.WriteAllLines(file, new[] { regel("Rek", "Omschrijving", "Debet", "Credit"), regel("1000", "Kas", "1.150,25", ""), regel("8000", "Omzet", "", "99,00"), regel("", "Totaal", "1.150,25", "99,00") });

                Assert.True(new BBLib { Database = db }.ImportBalance(file, BBLib.BalanceType.Budget, true, 7, 2024, 3, Voortgang));

                Assert.Equal(new[] { "1000 1150.25 B 2024 3", "8000 -99 B 2024 3" }, Rows(db, "SELECT JournalCode, Amount, RBE, Year, Period FROM bb_balance ORDER BY JournalCode"));
            }
        }

        [Fact]
        public void AnXmlAuditFileGivesTheLedgerTotalsAsBalanceAndKeepsItsTransactionsAndRelations()
        {
            var culture = System.Threading.Thread.CurrentThread.CurrentCulture;
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo("nl-NL");
            try
            {
                using (new ConfigSandbox())
                {
                    SettingsInit.Current.statisticsServiceLocatie = StatisticsServiceLocatie.none;
                    var db = Database("INSERT INTO klanten VALUES (7, NULL, 1)");
                    string regel(string nr, string rekening, string bedrag, string soort, string relatie) =>
                        $"<trLine><nr>{nr}</nr><accID>{rekening}</accID><effDate>2024-03-05</effDate><desc>Verkoop {nr}</desc><amnt>{bedrag}</amnt><amntTp>{soort}</amntTp>{relatie}</trLine>";
                    string file = Path.GetTempFileName();
                    File.WriteAllText(file, "<auditfile><header><startDate>2024-01-01</startDate></header><company>" +
                        "<customersSuppliers><customerSupplier><custSupID>D1</custSupID><custSupName>Klant BV</custSupName><custSupTp>C</custSupTp></customerSupplier></customersSuppliers>" +
                        "<generalLedger><ledgerAccount><accID>1000</accID><accDesc>Kas</accDesc><accTp>B</accTp></ledgerAccount><ledgerAccount><accID>8000</accID><accDesc>Omzet</accDesc><accTp>P</accTp></ledgerAccount></generalLedger>" +
                        "<transactions><journal><jrnID>M</jrnID><desc>Memoriaal</desc><transaction><nr>1</nr><desc>Verkoop</desc><periodNumber>3</periodNumber><trDt>2024-03-05</trDt>" +
                        regel("1", "1000", "150.25", "D", "<custSupID>D1</custSupID>") + regel("2", "8000", "120", "C", "") + regel("3", "8000", "30.25", "C", "") +
                        "</transaction></journal></transactions></company></auditfile>");

                    Assert.True(new BBLib { Database = db }.ImportBalance(file, BBLib.BalanceType.Real, true, 7, 2024, 3, Voortgang));

                    Assert.Equal(new[] { "1000 150.25 R", "8000 -150.25 R" }, Rows(db, "SELECT JournalCode, Amount, RBE FROM bb_balance ORDER BY JournalCode"));
                    Assert.Equal(new[] { "1000 150.25 D1", "8000 -120 ", "8000 -30.25 " }, Rows(db, "SELECT JournalCode, Amount, PaymentRelationID FROM bb_transactions ORDER BY JournalCode, Amount"));
                    Assert.Equal(new[] { "D1 C Klant BV" }, Rows(db, "SELECT PaymentRelationID, Type, Name FROM bb_paymentrelations"));
                }
            }
            finally
            {
                System.Threading.Thread.CurrentThread.CurrentCulture = culture;
            }
        }
    }
}
