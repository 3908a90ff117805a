using System.Data.Odbc;
using System.Data.SqlClient;
using System.IO;
using BRANODEX.Base;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;
using Microsoft.Win32;
using Xunit;

namespace BRANODEX.Tests.BaseLayer
{
    [Collection("ConfigService")]
    public class ConfigServiceTests
    {
        [Fact]
        public void VariableIsReadFromUserThenMachineThenServerAndWrittenToTheUserFile()
        {
            using (var sandbox = new ConfigSandbox(("General.General.Kleur", "machine"), ("General.General.Maat", "7")))
            {
                sandbox.Server(("General.General.Kleur", "server"), ("General.General.Taal", "nl"));
                ConfigService config = ConfigService.Current;

                Assert.Equal("machine", config.GetVariable<string>("Kleur"));
                Assert.Equal("nl", config.GetVariable<string>("Taal"));
                Assert.Equal(7, config.GetVariable<int>("Maat"));
                Assert.Equal("geen", config.GetVariable("Ontbreekt", "geen"));

                config.SetVariable("Kleur", "gebruiker");

                Assert.Equal("gebruiker", config.GetVariable<string>("Kleur"));
                Assert.Contains("gebruiker", File.ReadAllText(Path.Combine(sandbox.UserFolder, "GebruikersInstellingen.xml")));
                Assert.Equal("server", config.GetVariable(new Setter(ConfigLevel.Server, "General", null, "Kleur"), ""));
            }
        }

        [Fact]
        public void StandardPathsComeFromMachineAndServerFiles()
        {
            using (var sandbox = new ConfigSandbox(("ProgPath", "/opt/branodex/prog/"), ("LicensePath", "/srv/licentie")))
            {
                sandbox.Server(("DigitaalDossier", "/srv/dossiers"));
                ConfigService config = ConfigService.Current;

                Assert.Equal("/opt/branodex/prog", config.ProgPath);
                Assert.Equal(Path.Combine("/srv/licentie", "BRANODEX-License.xml"), config.LicenseFile);
                Assert.Equal("/srv/dossiers", config.DigitaalDossier);
                Assert.Equal(sandbox.ServerFolder, config.ServerPath);
                Assert.Null(config.ClassicPath);
            }
        }

        [Fact]
        public void ConnectionStringsAreBuiltFromTheServerSettings()
        {
            using (var sandbox = new ConfigSandbox())
            using (RegistryKey drivers = Registry.LocalMachine.CreateSubKey(@"SOFTWARE\ODBC\ODBCINST.INI\ODBC Drivers"))
            using (RegistryKey driver = Registry.LocalMachine.CreateSubKey(@"SOFTWARE\ODBC\ODBCINST.INI\ODBC Driver 17 for SQL Server"))
            {
                drivers.SetValue("ODBC Driver 17 for SQL Server", "Installed");
                driver.SetValue("Driver", typeof(ConfigService).Assembly.Location);
                sandbox.Server(("DataBase.Server", "sql01"), ("DataBase.Port", "1500"), ("DataBase.IsTrusted", "False"),
                    ("DataBase.GebruikersNaam", "pm"), ("DataBase.WachtWoord", EncryptionService.EncryptString("geheim")),
                    ("DataBase.Naam", "Kantoor"));
                try
                {
                    var sql = new SqlConnectionStringBuilder(ConfigService.Current.SqlConnectionString);
                    var odbc = new OdbcConnectionStringBuilder(ConfigService.Current.OdbcConnectionString);

                    Assert.Equal(("sql01,1500", "pm", "geheim", "Kantoor", false), (sql.DataSource, sql.UserID, sql.Password, sql.InitialCatalog, sql.IntegratedSecurity));
                    Assert.Equal(3, sql["ConnectRetryCount"]);
                    Assert.Contains("ODBC Driver 17 for SQL Server", odbc.Driver);
                    Assert.Equal(("sql01,1500", "pm", "geheim", "Kantoor"), (odbc["Server"], odbc["Uid"], odbc["Pwd"], odbc["DataBase"]));
                }
                finally
                {
                    Registry.LocalMachine.DeleteSubKeyTree(@"SOFTWARE\ODBC\ODBCINST.INI\ODBC Driver 17 for SQL Server");
                    drivers.DeleteValue("ODBC Driver 17 for SQL Server");
                }
            }
        }

        [Fact]
        public void ChangingTheDatabaseRebuildsTheConnectionString()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.Server(("DataBase.Server", "sql01"), ("DataBase.IsTrusted", "True"), ("DataBase.Naam", "Kantoor"));
                Assert.Equal("Kantoor", new SqlConnectionStringBuilder(ConfigService.Current.SqlConnectionString).InitialCatalog);

                ConfigService.Current.DataBaseDetails = new DataBaseInfo { Type = "SQL", Protocol = "TCP", ServerNaam = "sql02", IsTrusted = true, DataBaseNaam = "Archief" };

                var sql = new SqlConnectionStringBuilder(ConfigService.Current.SqlConnectionString);
                Assert.Equal(("sql02", "Archief"), (sql.DataSource, sql.InitialCatalog));
            }
        }

        [Fact]
        public void MissingMachineFileIsRaisedOrGivesNull()
        {
            using (var sandbox = new ConfigSandbox())
            {
                File.Delete(Path.Combine(sandbox.MachineFolder, "MachineInstellingen.xml"));

                var error = Assert.Throws<ConfigService.InitializeException>(() => ConfigService.Current.ProgPath);
                Assert.IsType<FileNotFoundException>(error.InnerException);

                ConfigService.Current.RaiseException = false;
                Assert.Null(ConfigService.Current.ProgPath);
                Assert.Null(ConfigService.Current.SqlConnectionString);
                Assert.Contains(ConfigService.Current.Errors, message => message.StartsWith("Machine Settings File Not Found"));
            }
        }

        [Fact]
        public void CredentialsAreStoredWithAnEncryptedPasswordAndReadBack()
        {
            using (var sandbox = new ConfigSandbox())
            {
                ConfigService.Current.Credentials = new Credentials { PersoonId = 12, PersoneelsId = "JB", Gebruikersnaam = "jan", Wachtwoord = "geheim" };

                Assert.DoesNotContain("geheim", File.ReadAllText(Path.Combine(sandbox.UserFolder, "GebruikersInstellingen.xml")));
                ConfigService.ReloadCurrent();
                Credentials read = ConfigService.Current.Credentials;
                Assert.Equal((12, "JB", "jan", "geheim"), (read.PersoonId, read.PersoneelsId, read.Gebruikersnaam, read.Wachtwoord));
                Assert.True(ConfigService.Current.UserSettings.IsAuthenticated());

                ConfigService.Current.Credentials = new Credentials { PersoonId = 12 };
                Assert.Null(ConfigService.Current.Credentials.Wachtwoord);
                Assert.False(ConfigService.Current.UserSettings.IsAuthenticated());

                ConfigService.Current.Credentials = null;
                Assert.Null(ConfigService.Current.Credentials);
            }
        }

        [Fact]
        public void PasswordStoredAsPlainTextIsReadAsItIs()
        {
            using (var sandbox = new ConfigSandbox())
            {
                sandbox.User(("PersoonId", "3"), ("Wachtwoord", "open"));

                Assert.Equal("open", ConfigService.Current.Credentials.Wachtwoord);
            }
        }
    }
}
