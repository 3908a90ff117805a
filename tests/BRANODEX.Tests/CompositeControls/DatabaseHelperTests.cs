using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using Xunit;

namespace BRANODEX.Tests.CompositeControls
{
    [Collection("ConfigService")]
    public class DatabaseHelperTests
    {
        [Fact]
        public void AServerThatCannotBeReachedGivesNoConnectionWithTheConfiguredNames()
        {
            using (var sandbox = new ConfigSandbox())
            {
                // A named pipe no server serves: the connection fails at once.
                sandbox.Server(("DataBase.Server", "np:sql01"), ("DataBase.IsTrusted", "True"), ("DataBase.Naam", "Kantoor"));

                DatabaseHelper.Database database = DatabaseHelper.GetDatabase(ConfigService.Current.DataBaseDetails);

                Assert.Equal(DatabaseType.NoConnection, database.DatabaseType);
                Assert.NotNull(database.Exception);
                Assert.Contains("Server: np:sql01", database.ErrorMessage);
                Assert.Contains("Database: Kantoor", database.ErrorMessage);
                Assert.True(ConfigService.Current.RaiseException);
                Assert.Null(DatabaseHelper.GetDatabase(new DataBaseInfo { ServerNaam = "sql01" }));
            }
        }

        [Fact]
        public void ThePortIsTakenAfterTheLastCommaAndTheStandardPortIsLeftOut()
        {
            DatabaseHelper.SplitServernaam(" sql01\\PM , 1500 ", out string naam, out int? port);
            Assert.Equal(("sql01\\PM", (int?)1500), (naam, port));

            DatabaseHelper.SplitServernaam("sql01,abc", out naam, out port);
            Assert.Equal(("sql01", (int?)null), (naam, port));

            Assert.Equal("sql01", DatabaseHelper.CreateServernaamMetPort("sql01,1433", 1500));
            Assert.Equal("sql01, 1500", DatabaseHelper.CreateServernaamMetPort("sql01", 1500));
            Assert.Equal("server=sql01, 1500;database=Kantoor;MultipleActiveResultSets=True;Uid=pm;Pwd=x;",
                new DatabaseHelper.Database(new DataBaseInfo { ServerNaam = "sql01,1500", DataBaseNaam = "Kantoor", GebruikersNaam = "pm", Wachtwoord = "x" }).ConnectionString);
        }
    }
}
