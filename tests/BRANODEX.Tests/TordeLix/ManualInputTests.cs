using System.Data;
using BRANODEX.Tests.BBLibrary;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    public class ManualInputTests
    {
        [Fact]
        public void AManualBalanceIsSavedOnlyWhenItBalancesAndKeepsAZeroLineWhereCorrectionsExist()
        {
            var db = TordeLixDatabase.Create("INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, CurrencyValue, RBE, Priority, Recat) VALUES " +
                "(7, '1000', 2024, 12, 500, 1, 'R', 0, 'N'), (7, '8000', 2024, 12, -500, 1, 'R', 0, 'N'), (7, '1100', 2024, 12, 40, 1, 'R', 1, 'Y'), (7, '1000', 2024, 12, 9, 1, 'B', 0, 'N')");
            Core.OdbcTestDatabase.KnowColumns(db, "bb_balance", "UserID:int");
            var invoer = new DataTable();
            invoer.Columns.Add("JournalCode");
            invoer.Columns.Add("Amount", typeof(double));
            invoer.Columns.Add("Remark");
            invoer.Columns.Add("Visited");
            invoer.Rows.Add("1000", 700.004, "geteld", "Y");
            invoer.Rows.Add("1100", 0.0, null, null);
            invoer.Rows.Add("1200", 0.0, null, null);
            invoer.Rows.Add("8000", -600.0, null, null);
            var window = Venster.Zonder<ManualInput>(("db", db), ("dt", invoer), ("misc", new Miscelaneous()), ("sCompany", "7"), ("sYear", "2024"), ("sPeriod", "12"),
                ("sRBE", "R"), ("lblTotal", new System.Windows.Controls.Label()));
            window.SomethingHasChanged = true;

            Assert.False((bool)Venster.Roep(window, "saveBalance"));
            Assert.Equal(new[] { "1000 9 0", "1000 500 0", "1100 40 1", "8000 -500 0" }, ImportTests.Rows(db, "SELECT JournalCode, Amount, Priority FROM bb_balance ORDER BY 1, 2"));

            invoer.Rows[3]["Amount"] = -700.0;
            Assert.True((bool)Venster.Roep(window, "saveBalance"));
            Assert.Equal(new[] { "1000 9 0 B  ", "1000 700 0 R geteld Y", "1100 0 0 R  N", "1100 40 1 R  ", "8000 -700 0 R  N" },
                ImportTests.Rows(db, "SELECT JournalCode, Amount, Priority, RBE, Remark, Visited FROM bb_balance ORDER BY 1, 3, 4"));
            Assert.False(window.SomethingHasChanged);
        }
    }
}
