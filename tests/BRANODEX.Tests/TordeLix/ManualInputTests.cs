using System.Data;
using BRANODEX.Tests.BBLibrary;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    public class ManualInputTests
    {
        private static void Zet(ManualInput window, string veld, object waarde) =>
            typeof(ManualInput).GetField(veld, System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).SetValue(window, waarde);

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

        [Fact]
        public void AnAccountLeftUnlinkedGetsNoSubcodeAndTheListShowsTheLinkThatIsLaterMadeOrRemoved()
        {
            var db = TordeLixDatabase.Create();
            var lijst = new DataTable();
            foreach (string kolom in new[] { "JournalCode", "Description", "BridgeCode", "BCDescription" })
                lijst.Columns.Add(kolom);
            lijst.Columns.Add("Amount", typeof(double));
            var subcodes = new DataTable();
            subcodes.Columns.Add("subcode", typeof(int));
            subcodes.Rows.Add(0);
            subcodes.Rows.Add(102);
            var subCodeLijst = new System.Windows.Controls.ComboBox { SelectedValuePath = "subcode" };
            foreach (DataRowView subcode in subcodes.DefaultView)
                subCodeLijst.Items.Add(subcode);
            var rekeningen = new SortableWPFGridView.SortableListView();
            var window = Venster.Zonder<ManualInput>(("db", db), ("dt", lijst), ("sCompany", "7"), ("sLanguage", "NL"), ("subCodeLijst", subCodeLijst), ("lvwManualInput", rekeningen),
                ("JournalCode", new System.Windows.Controls.TextBox { Text = "1300" }), ("JournalDescription", new System.Windows.Controls.TextBox { Text = "Kruisposten" }),
                ("PopupNewLedger", new System.Windows.Controls.Primitives.Popup()));
            string Koppeling() => string.Join(" ", ImportTests.Rows(db, "SELECT BridgeCode FROM bb_bridge WHERE JournalCode = '1300'")) + "|" + lijst.Rows[0]["BridgeCode"] + " " + lijst.Rows[0]["BCDescription"];

            subCodeLijst.SelectedValue = 0;
            Venster.Roep(window, "ExecuteOk", null, null);
            Assert.Equal("| ", Koppeling());

            ((System.Windows.Controls.ItemCollection)Venster.Roep(rekeningen, "get_Items")).Add(lijst.DefaultView[0]);
            Venster.Roep(rekeningen, "set_SelectedIndex", 0);
            foreach (var (updateLink, subcode, koppeling) in new[] { (false, 102, "102|102 Bank"), (true, 0, "| ") })
            {
                Zet(window, "LinkOnly", true);
                Zet(window, "UpdateLink", updateLink);
                subCodeLijst.SelectedValue = subcode;
                Venster.Roep(window, "ExecuteOk", null, null);
                Assert.Equal(koppeling, Koppeling());
            }
        }
    }
}
