using System.Data;
using System.Linq;
using System.Reflection;
using BRANODEX.Configuration;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Core;
using BusinessLogic;
using Xunit;

namespace BRANODEX.Tests.Record
{
    // SQL Server can't be had: the steps reach the database over ODBC, here a SQLite file, so only steps whose
    // SQL SQLite also speaks run; UpdateApplication itself starts with EF on SQL Server.
    [Collection("ConfigService")]
    public class InitializationStepTests
    {
        [Fact]
        public void TheStepsRewriteSalutationsAndDescribeTheMessageRight()
        {
            var db = OdbcTestDatabase.Create(
                "CREATE TABLE tblAanhef (ID int, Aanhef varchar(60))",
                "INSERT INTO tblAanhef VALUES (1, 'Hooggeachte vrouwe'), (2, 'Vrouwe'), (3, 'Geachte heer')",
                "CREATE TABLE tblAutorisatieobjecten (ID int, Naam varchar(60), Omschrijving varchar(255))",
                "INSERT INTO tblAutorisatieobjecten VALUES (1, 'Record_Bericht', 'Oud'), (2, 'Record_Notitie', 'Oud')");
            var service = new InitializationService();
            var flags = BindingFlags.NonPublic | BindingFlags.Instance;
            typeof(InitializationService).GetProperty("BlnIsDBOwner", flags).SetValue(service, true);

            using (new ConfigSandbox())
            {
                typeof(ConfigService).GetField("_odbcConnectionString", flags).SetValue(ConfigService.Current, db.ConnectionString);
                foreach (var step in new[] { "UpdateToDatabaseversie_32", "UpdateToDatabaseversie_34" })
                    typeof(InitializationService).GetMethod(step, flags).Invoke(service, null);
            }

            string[] Column(string sql) { var table = new DataTable(); db.GetData(sql, table); return table.Rows.Cast<DataRow>().Select(r => r[0].ToString()).ToArray(); }
            Assert.Equal(new[] { "Hooggeachte mevrouw", "Vrouwe", "Geachte heer" }, Column("SELECT Aanhef FROM tblAanhef ORDER BY ID"));
            Assert.Equal(new[] { "Toegang tot berichten van andere gebruikers en het recht deze af te handelen.", "Oud" },
                Column("SELECT Omschrijving FROM tblAutorisatieobjecten ORDER BY ID"));
        }
    }
}
