using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using PM_TordeLix;
using Xunit;

namespace BRANODEX.Tests.TordeLix
{
    [Collection("ConfigService")]
    public class BudgetTests
    {
        /// <summary>The program's configured ODBC database is the test's SQLite file.</summary>
        internal static DataBase ConfiguredDatabase(params string[] rows)
        {
            DataBase db = TordeLixDatabase.Create(rows);
            typeof(ConfigService).GetField("_odbcConnectionString", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance)
                .SetValue(ConfigService.Current, TordeLixDatabase.ConnectionString(db));
            return db;
        }

        [Fact]
        public void TheCopySettingsShowTheGeneralOrTheClientsPercentagesAndPassAPercentageDownTheTree()
        {
            using (new ConfigSandbox())
            {
                ConfiguredDatabase("CREATE TABLE bb_copybudgetrules (CompanyID INTEGER, BridgeCode VARCHAR(20), Parent VARCHAR(20), Percentage FLOAT)",
                    "CREATE TABLE Klanten (RelatieID INTEGER, KlantNr VARCHAR(10))", "CREATE TABLE tblNaw (RelatieID INTEGER, BedrijfsNaam VARCHAR(60))",
                    "INSERT INTO Klanten VALUES (7, 'K7')", "INSERT INTO tblNaw VALUES (7, 'Bakkerij')",
                    "INSERT INTO bb_copybudgetrules VALUES (0, '1', '0', 2), (0, '10', '1', 2), (0, '101', '10', 2), (0, '102', '10', 4), (0, '8', '0', 3), (0, '801', '8', 3), (7, '1', '0', 0), (7, '10', '1', 0), (7, '101', '10', 9)");

                var settings = Venster.Maak<KopieerSettings>(7);

                Assert.Equal("Bakkerij - K7", settings.BedrijfsNaam);
                Assert.Equal("1:2", string.Join(",", settings.Level3.Select(l => l.BridgeCode + ":" + l.Percentage)));
                settings.Level3Item = settings.Level3[0];
                settings.Level2Item = settings.Level2.Single();
                Assert.Equal(new[] { "101:2", "102:4" }, settings.Level1.Select(l => l.BridgeCode + ":" + l.Percentage).OrderBy(l => l));
                settings.VenWPercentage = -10;
                Assert.Equal(new[] { "8:-10", "801:-10" }, settings.AllLevels.Where(l => l.PLB == "P").Select(l => l.BridgeCode + ":" + l.Percentage).OrderBy(l => l));

                settings.IsRelatieRegels = true;
                Assert.Equal(new[] { "101:9" }, settings.AllLevels.Where(l => l.Percentage != 0).Select(l => l.BridgeCode + ":" + l.Percentage));
            }
        }
    }
}
