using System.IO;
using System.Xml;
using BRANODEX.Connect;
using Microsoft.Office.Interop.Excel;
using Xunit;

namespace BRANODEX.Tests.BBLibrary
{
    public class InputTests
    {
        private static string TempFile(string extension, params string[] lines)
        {
            string file = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N") + extension);
            File.WriteAllLines(file, lines);
            return file;
        }

        [Fact]
        public void TextFileIsReadLineByLineUntilEof()
        {
            var input = new Input(TempFile(".txt", "1000;Kas;150,25", "8000;Omzet;-99"), eFDFFormat.Text, new CurrentFDF());

            Assert.Equal("1000;Kas;150,25", input.ReadLine());
            Assert.Equal("8000;Omzet;-99", input.ReadLine());
            Assert.False(input.eof);
            Assert.Equal("", input.ReadLine());
            Assert.True(input.eof);
            Assert.Null(input.ReadNode());
            input.Close();
        }

        [Fact]
        public void XmlFileGivesOneNodePerRowTag()
        {
            string file = TempFile(".xml", "<saldi><regel><code>1000</code></regel><regel><code>8000</code></regel></saldi>");
            var input = new Input(file, eFDFFormat.XML, new CurrentFDF { RowTag = "regel" });

            Assert.Null(input.ReadLine());
            Assert.Equal("1000", input.ReadNode()["code"].InnerText);
            Assert.Equal("8000", input.ReadNode()["code"].InnerText);
            Assert.Null(input.ReadNode());
            Assert.True(input.eof);
        }

        [Fact]
        public void ExactBalanceSkipsZeroClosesAndTakesTheNewestRgsCode()
        {
            var balance = new XmlDocument();
            balance.LoadXml("<eExact><Balances>" +
                "<Balance code='1000'><Description>Kas</Description><Years><Year><Close>0</Close></Year></Years></Balance>" +
                "<Balance code='1100'><Description>Bank</Description><Years><Year><Close>-250.5</Close></Year></Years></Balance>" +
                "</Balances></eExact>");
            var accounts = new XmlDocument();
            accounts.LoadXml("<eExact><GLAccounts><GLAccount code='1100'><GLClassificationLinks>" +
                "<GLClassificationLink><GLAccountScheme code='RGS 3.1'/><GLClassification code='BLimBan'/></GLClassificationLink>" +
                "<GLClassificationLink><GLAccountScheme code='RGS 3.5'/><GLClassification code='BLimBanRba'/></GLClassificationLink>" +
                "</GLClassificationLinks></GLAccount></GLAccounts></eExact>");

            var record = new Input(balance, accounts).ReadLineExact();

            Assert.Equal("1100", record.Code);
            Assert.Equal("250.5", record.Credit);
            Assert.Equal("BLimBanRba", record.RgsCode);
        }

        [Fact]
        public void ExcelRowsAreReadFromTheWorkbookAfterTheHeaderLines()
        {
            var excel = new Application();
            Workbook book = excel.Workbooks.Add();
            Worksheet sheet = book.Sheets[1];
            sheet.Range["A1"].Value = "Rekening";
            sheet.Range["A2"].Value = "1000";
            sheet.Range["B2"].Value = 150.25;
            sheet.Range["A3"].Value = "8000";
            sheet.Range["C3"].Value = "x";
            book.Sheets.Add();
            string file = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N") + ".xlsx");
            book.SaveAs(file);

            var input = new Input(file, 1, null, 1, 2);

            var row = input.ReadRow();
            Assert.Equal("1000", row["1"]);
            Assert.Equal("150.25", row["2"].ToString().Replace(',', '.'));
            Assert.Single(input.ReadRow());
        }

        [Fact]
        public void SkipRulesMatchTheirField()
        {
            var generalLedger = new SkipLine("GL99", "1");
            Assert.True(generalLedger.CanSkipLine(1, "4099"));
            Assert.False(generalLedger.CanSkipLine(1, "4098"));

            var constant = new SkipLine("3:totaal", "1");
            Assert.True(constant.CanSkipLine(3, " Totaal"));
            Assert.False(constant.CanSkipLine(2, "totaal"));

            var notConstant = new SkipLine("2!EUR", "1");
            Assert.True(notConstant.CanSkipLine(2, "USD"));
            Assert.False(new SkipLine("", "1").CanSkipLine(1, ""));
        }
    }
}
