using System.Data;
using System.Linq;
using System.Runtime.Serialization;
using BRANODEX.Tests.BBLibrary;
using BRANODEX.Tests.Core;
using FenriRaTordeLixBeheer;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    public class BeheerTests
    {
        [Theory]
        [InlineData("INSERT INTO bb_fdf ([Format],[FDFName],[Remark],[HeaderLines],[DecimalPoint]) VALUES (2, 'Exact ''oud''',null,1,',')", true)]
        [InlineData("INSERT INTO bb_fdf ([Format],[FDFName]) VALUES (2, 'a'); DELETE FROM bb_fdf; INSERT INTO bb_fdf ([Format]) VALUES (1)", false)]
        [InlineData("INSERT INTO bb_fdf ([Format],[FDFName]) VALUES (2, 'a', 3)", false)]
        [InlineData("INSERT INTO bb_fdf ([Format],[Wachtwoord]) VALUES (2, 'a')", false)]
        [InlineData("INSERT INTO bb_fdf ([Format],[FDFName]) VALUES (2, (SELECT Naam FROM tblNAW))", false)]
        [InlineData("INSERT INTO bb_fdf ([Format],[FDFName]) VALUES (2, 'niet gesloten)", false)]
        public void AnImportedFormatIsOnlyAPlainInsertOfKnownColumns(string statement, bool accepted)
        {
            var window = Venster.Zonder<frmMain>(("DBDataTable", new dsFDF.bb_fdfDataTable()));

            Assert.Equal(accepted, (bool)Venster.Roep(window, "IsFdfInsertStatement", statement));
        }

        [Fact]
        public void UnblockingDeletesTheCheckedBlockedPeriodsOfTheChosenYear()
        {
            var db = OdbcTestDatabase.Create("CREATE TABLE bb_period_blocked (CompanyID INTEGER, Year INTEGER, Period INTEGER, RBE VARCHAR(1), Blocked VARCHAR(1))",
                "CREATE TABLE bb_company (CompanyID INTEGER, CompanyName VARCHAR(60), SearchCode VARCHAR(20))", "INSERT INTO bb_company VALUES (7, 'Bakkerij', 'BAK'), (8, 'Slager', 'SLA')",
                "INSERT INTO bb_period_blocked VALUES (7, 2024, 11, 'R', 'Y'), (7, 2024, 12, 'R', 'Y'), (8, 2024, 12, 'R', 'Y'), (8, 2023, 12, 'R', 'Y'), (7, 2024, 10, 'B', 'Y'), (7, 2024, 9, 'R', 'N')");
            var geblokkeerd = new DataTable();
            var window = Venster.Zonder<frmMain>(("DB", db), ("DTBlocked", geblokkeerd), ("GekozenJaar", 2024),
                ("lvwBlocked", FormatterServices.GetUninitializedObject(typeof(SortableWPFGridView.SortableListView))));

            Venster.Roep(window, "InitializeDeblockTab");
            Assert.Equal(3, geblokkeerd.Rows.Count);
            geblokkeerd.Rows[1]["BlockVrijgeven"] = true;
            Venster.Roep(window, "btnDeblock_Click", null, null);

            Assert.Equal(new[] { "7 11", "8 12" }, geblokkeerd.Rows.Cast<DataRow>().Select(r => r["BlockID"] + " " + r["BlockPeriode"]));
            Assert.Equal(new[] { "7 2024 10 B", "7 2024 9 R", "7 2024 11 R", "8 2023 12 R", "8 2024 12 R" }, ImportTests.Rows(db, "SELECT CompanyID, Year, Period, RBE FROM bb_period_blocked ORDER BY 1, 2, 4, 3"));
        }
    }
}
