using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Controls;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    [Collection("ConfigService")]
    public class BalansenTests
    {
        private readonly Label saldo = new Label(), resultaat = new Label(), resultaatOmschrijving = new Label();
        private readonly DataGrid grid = new DataGrid();

        private Balansen Window(DataBase db, TabItem tab) => Venster.Zonder<Balansen>(("DB", db), ("MC", new Miscelaneous()), ("tabReal", new TabItem { IsSelected = tab == null }),
            ("tabBudget", tab ?? new TabItem()), ("RealSaldo", saldo), ("RealResult", resultaat), ("lblProfitOms", resultaatOmschrijving), ("myDataGrid", grid),
            ("_taalSetter", new Setter("TordeLix", "LocalSettings", "Taal")), ("htAccounts", new Hashtable()), ("htBridge", new Hashtable()), ("dtBridge", new System.Data.DataTable()),
            ("htBridgeDescr", new Hashtable { { "101", "Kas" }, { "801", "Omzet" } }), ("htPLB", new Hashtable { { "101", "B" }, { "801", "P" } }));

        private static TordeLixData Regel(string rekening, string subcode, string plb, int prioriteit, double bedrag, double herrub, double journaal, double fiscaal) => new TordeLixData
        {
            JournalCode = rekening, BridgeCode = subcode, PLB = plb, Priority = prioriteit, AmountVal = bedrag, Herrub = herrub, Journaal = journaal, Fiscaal = fiscaal
        };

        [Fact]
        public void TheFiscalBalanceAddsTheTaxCorrectionsToTheCommercialOneAndTheResultCountsOnlyProfitAndLoss()
        {
            var window = Window(null, null);
            for (int i = 0; i <= 10; i++)
                grid.Columns.Add(new DataGridColumn());
            window.BalanceList = new List<TordeLixData>
            {
                Regel("1000", "101", "B", 0, 1000, -200, 50, 30), Regel("1000", "101", "B", 1, 0, 0, 0, 30), Regel("8000", "801", "R", 0, -800, 0, -50, -30)
            };

            Venster.Roep(window, "rbFiscaal_Checked", null, null);
            Assert.Equal(new double?[] { 880, null, -880 }, window.BalanceList.Select(b => b.Saldo));
            Assert.Equal(((-880.0).ToString("N2"), "Resultaat winst", 0.0.ToString("N2")), ((string)resultaat.Content, (string)resultaatOmschrijving.Content, (string)saldo.Content));
            Assert.Equal(System.Windows.Visibility.Visible, grid.Columns[10].Visibility);

            Venster.Roep(window, "rbCommercieel_Checked", null, null);
            Assert.Equal(new double?[] { 850, null, -850 }, window.BalanceList.Select(b => b.Saldo));
            Assert.Equal(System.Windows.Visibility.Collapsed, grid.Columns[10].Visibility);
        }

        [Fact]
        public void TheComparisonSetsTheRealFiguresAgainstTheBudgetPerAccount()
        {
            using (new ConfigSandbox())
            {
                var db = TordeLixDatabase.Create("INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, CurrencyValue, RBE, Priority) VALUES " +
                    "(7, '1000', 2024, 6, 150, 1, 'R', 0), (7, '1000', 2024, 6, 50, 1, 'R', 1), (7, '1000', 2024, 6, 75, 2, 'B', 0), (7, '8000', 2024, 6, -100, 1, 'B', 0), (7, '8000', 2024, 5, -90, 1, 'R', 0)");
                var window = Window(db, new TabItem { IsSelected = true });
                Venster.Roep(window, "FillHtBridge", "7", false);
                var rekeningen = (Hashtable)typeof(Balansen).GetField("htAccounts", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(window);
                rekeningen["1000"] = "Kas";
                rekeningen["8000"] = "Omzet";

                Venster.Roep(window, "SelecteerCompareList", 7, 2024, 6);

                Assert.Equal(new[] { "1000 Kas 101 B 200 150 50 25", "8000 Omzet 801 R 0 -100 100 " }, window.CompareList.OrderBy(c => c.JournalCode)
                    .Select(c => string.Join(" ", c.JournalCode, c.Description, c.BridgeCode, c.PLB, c.AmountReal, c.AmountBudget, c.Difference, c.Percentage)));
            }
        }

        [Fact]
        public void ACopyOntoAPeriodThatHoldsDataAndIsNotOverwrittenLeavesBothPeriodsAlone()
        {
            var db = TordeLixDatabase.Create("INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, CurrencyValue, RBE, Priority) VALUES " +
                "(7, '1000', 2024, 5, 150, 1, 'R', 0), (7, '1000', 2024, 6, 80, 1, 'R', 0)");
            var gekozen = new System.Data.DataTable();
            foreach (string kolom in new[] { "RelatieID", "Jaar", "Periode" })
                gekozen.Columns.Add(kolom, typeof(int));
            gekozen.Rows.Add(7, 2024, 5);
            ComboBox Keuze(object item)
            {
                var keuze = new ComboBox();
                keuze.Items.Add(item);
                keuze.SelectedIndex = 0;
                return keuze;
            }
            var window = Venster.Zonder<Balansen>(("DB", db), ("MC", new Miscelaneous()), ("tbMain", new TabControl()), ("tabReal", new TabItem { IsSelected = true }),
                ("tabBudget", new TabItem()), ("tabEstimated", new TabItem()), ("cmbJaar", Keuze(gekozen.DefaultView[0])), ("cmbPeriode", Keuze(gekozen.DefaultView[0])),
                ("cbJCopy", Keuze(new ComboBoxItem { Content = "2024" })), ("cbPCopy", Keuze(new ComboBoxItem { Content = "6" })));
            Venster.Roep(window, "set_selRow", gekozen.Rows[0]);

            Venster.Roep(window, "btnMnuWijzig_Click", new Button { Name = "btnMnuCopieer" }, null);

            Assert.Equal(new[] { "5 150", "6 80" }, BBLibrary.ImportTests.Rows(db, "SELECT Period, Amount FROM bb_balance ORDER BY 1"));
        }

        [Fact]
        public void ThePeriodsOfAClientAreWalkedInOrderWithinItsNumberOfPeriods()
        {
            var perioden = System.Activator.CreateInstance(typeof(Balansen).GetNestedType("TordeLixPerioden", System.Reflection.BindingFlags.NonPublic), true);
            Venster.Roep(perioden, "ReInitialize", 13);
            foreach (var (jaar, periode) in new[] { (2024, 2), (2023, 13), (2024, 1), (2024, 2) })
                Venster.Roep(perioden, "Add", jaar, periode);
            string Periode(object p) => p == null ? "-" : p.GetType().GetField("iJaar").GetValue(p) + "/" + p.GetType().GetField("iMaand").GetValue(p);

            Assert.Equal("2024/2", Periode(perioden.GetType().GetProperty("CurrentPeriod").GetValue(perioden)));
            Assert.Equal(new[] { "2024/1", "2023/13", "-" }, new[] { "Previous", "Previous", "Previous" }.Select(m => Periode(Venster.Roep(perioden, m))));
            Assert.Equal("2024/1", Periode(Venster.Roep(perioden, "Next")));
            Assert.Throws<System.ArgumentOutOfRangeException>(() => Venster.Roep(perioden, "Add", 2024, 14));
        }
    }
}
