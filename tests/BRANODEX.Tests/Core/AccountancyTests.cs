using System.Reflection;
using Xunit;

namespace BRANODEX.Tests.Core
{
    public class AccountancyTests
    {
        // Scheme: 1 (balance) = 10 + 11; 4 (result) = 40 + 41. Company 7, 2024 period 12.
        private static Accountancy Create()
        {
            var db = OdbcTestDatabase.Create(
                "CREATE TABLE bb_bridgescheme (BridgeCode VARCHAR(10), Parent VARCHAR(10), LastLevel INTEGER, PLB VARCHAR(1), Description VARCHAR(40), LanguageID VARCHAR(2))",
                "CREATE TABLE bb_bridge (CompanyID INTEGER, JournalCode VARCHAR(10), BridgeCode VARCHAR(10))",
                "CREATE TABLE bb_accountscheme (CompanyID INTEGER, JournalCode VARCHAR(10), Description VARCHAR(40), LanguageID VARCHAR(2))",
                "CREATE TABLE bb_balance (CompanyID INTEGER, JournalCode VARCHAR(10), Year INTEGER, Period INTEGER, RBE VARCHAR(1), Recat VARCHAR(1), Amount FLOAT)",
                "INSERT INTO bb_bridgescheme VALUES ('1', '', 0, 'B', 'Activa', 'NL'), ('10', '1', 1, 'B', 'Kas', 'NL'), ('11', '1', 1, 'B', 'Bank', 'NL')",
                "INSERT INTO bb_bridgescheme VALUES ('4', '', 0, 'P', 'Resultaat', 'NL'), ('40', '4', 1, 'P', 'Omzet', 'NL'), ('41', '4', 1, 'P', 'Kosten', 'NL')",
                "INSERT INTO bb_bridge VALUES (7, '1000', '10'), (7, '1100', '11'), (7, '8000', '40'), (7, '4000', '41')",
                "INSERT INTO bb_accountscheme VALUES (7, '1000', 'Kas', 'NL'), (7, '1100', 'Bank', 'NL'), (7, '8000', 'Omzet', 'NL'), (7, '4000', 'Kosten', 'NL')",
                "INSERT INTO bb_balance VALUES (7, '1000', 2024, 12, 'R', '', 150.25), (7, '1100', 2024, 12, 'R', '', -40.00)",
                "INSERT INTO bb_balance VALUES (7, '8000', 2024, 12, 'R', '', -1000.456), (7, '4000', 2024, 12, 'R', '', 600.00), (7, '4000', 2024, 12, 'R', 'F', 50.00)",
                "INSERT INTO bb_balance VALUES (7, '1000', 2024, 12, 'B', '', 999.00)");
            // Mono's ODBC has no schema metadata, so TableExists cannot look "systeem" up; mark it as checked.
            typeof(DataBase).GetField("strCurrentTable", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(db, "systeem");
            return new Accountancy(db);
        }

        [Fact]
        public void SaldoOfAGroupIsTheSumOfItsLeaves()
        {
            var acc = Create();

            Assert.Equal(110.25, acc.GetSaldo(7, 2024, 12, "1", Accountancy.RBE.Real, false, 2));
            Assert.Equal(2, acc.AantalRekeningen);
            Assert.Equal(2, acc.Details.Rows.Count);
            Assert.Equal(999, acc.GetSaldo(7, 2024, 12, "10", Accountancy.RBE.Budget));
        }

        [Fact]
        public void SignFiltersDropLeavesOrWholeGroups()
        {
            var acc = Create();
            var codes = new[] { "1", "4" };

            Assert.Equal(750.25, acc.GetSaldo(7, 2024, 12, codes, Accountancy.RBE.Real, false, 2, Accountancy.SoortTelling.PositiefIndividueel));
            Assert.Equal(-400.46, acc.GetSaldo(7, 2024, 12, codes, Accountancy.RBE.Real, false, 2, Accountancy.SoortTelling.NegatiefGroep));
            Assert.Equal(150.25, acc.GetSaldo(7, 2024, 12, new[] { "1" }, new[] { "11" }, Accountancy.RBE.Real, false, 2, Accountancy.SoortTelling.NVT, false));
        }

        [Fact]
        public void ResultIsTheNegatedProfitAndLossSumWithFiscalEntriesOnRequest()
        {
            var acc = Create();

            Assert.Equal(400.46, acc.GetResultaat(7, 2024, 12, false, 2));
            Assert.Equal(350.46, acc.GetResultaat(7, 2024, 12, true, 2));
            Assert.Throws<Accountancy.NoDataException>(() => acc.GetResultaat(7, 2023, 12));
            Assert.Throws<Accountancy.NoDataException>(() => acc.GetSaldo(7, 2024, 12, "99"));
        }
    }
}
