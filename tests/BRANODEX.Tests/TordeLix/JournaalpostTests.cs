using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using BRANODEX.Base;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Core;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    [Collection("ConfigService")]
    public class JournaalpostTests
    {
        private static ObservableCollection<BoekingRecord> Regels(params (string Rekening, double Bedrag)[] regels)
        {
            var accounts = HelperFunctions.GetAccounts(7);
            return new ObservableCollection<BoekingRecord>(regels.Select(r => new BoekingRecord
            {
                RekeningRecord = accounts.Single(a => a.Rekening == r.Rekening), Bedrag = r.Bedrag, Opmerking = "afschrijving", RelatieID = 7
            }));
        }

        [Fact]
        public void AnEntryIsStoredAboveTheImportedLinesAndRenamedInPlace()
        {
            using (new ConfigSandbox())
            {
                ConfigService.Current.Credentials = new Credentials { PersoonId = 12 };
                HelperFunctions.db = TordeLixDatabase.Create(
                    "INSERT INTO bb_balance (CompanyID, JournalCode, Year, Period, Amount, CurrencyValue, RBE, Priority, Recat) VALUES (7, '1000', 2024, 12, 500, 1, 'R', 0, 'N')");
                HelperFunctions.bbLib.Database = HelperFunctions.db;

                Assert.True(HelperFunctions.BewaarBoeking(7, 2024, 12, "JP1", "", Boekingen.BoekingsFilter.Herrubriceringen,
                    Regels(("1000", -50), ("8000", 50), ("1100", 0))));
                Assert.True(HelperFunctions.BewaarBoeking(7, 2024, 12, "JP2", "", Boekingen.BoekingsFilter.Fiscaal, Regels(("1000", 10), ("8000", -10))));

                var regels = new DataTable();
                HelperFunctions.db.GetData("SELECT JournalCode, Priority, Recat, UserID, JournaalpostVolgnummer FROM bb_balance WHERE Code = 'JP2' ORDER BY JournalCode", regels);
                Assert.Equal(new object[] { "1000", 2L, "F", 12L, 2L }, regels.Rows[0].ItemArray.Select(v => v is int i ? (long)i : v));
                Assert.Equal(2, HelperFunctions.GetBoeking(7, 2024, 12, "JP1", null, null).Count);
                Assert.Equal(new[] { "JP1:Herrubriceringen", "JP2:Fiscaal" },
                    HelperFunctions.GetBestaandeBoekingen(7, 2024, 12).Select(b => b.Code + ":" + b.Recat).Distinct().OrderBy(c => c).ToArray());

                Assert.True(HelperFunctions.BewaarBoeking(7, 2024, 12, "JP3", "JP1", Boekingen.BoekingsFilter.Alles, Regels(("1000", -60), ("8000", 60))));
                Assert.Equal(0, HelperFunctions.db.GetCount("bb_balance", "Code = 'JP1'"));
                var jp3 = HelperFunctions.GetBoeking(7, 2024, 12, "JP3", null, null);
                Assert.Equal(new[] { -60.0, 60.0 }, jp3.OrderBy(b => b.Rekening).Select(b => b.Bedrag).ToArray());
                Assert.Equal(0, HelperFunctions.CalculateTotal(jp3));
            }
        }

        [Fact]
        public void AnOfficeTemplateIsStoredBySubCodeAndFoundThroughTheClientsLinks()
        {
            HelperFunctions.db = TordeLixDatabase.Create();
            HelperFunctions.bbLib.Database = HelperFunctions.db;
            var accounts = HelperFunctions.GetAccounts(7);
            var regels = new ObservableCollection<BoekingRecord> { new BoekingRecord { RekeningRecord = accounts.Single(a => a.Rekening == "1100") } };

            Assert.True(HelperFunctions.BewaarSjabloon("Bank", -1, regels));

            Assert.Equal("102", HelperFunctions.db.GetValue("Code", "bb_journaaltemplates", "Name = 'Bank'"));
            var sjabloon = HelperFunctions.GetSjablonen(7).Single();
            Assert.True(sjabloon.Algemeen);
            Assert.Equal("1100", HelperFunctions.GetSjabloonBoeking(7, "NL", sjabloon, null, null).Single().Rekening);
        }
    }
}
