using System;
using System.Linq;
using BRANODEX.Connect;
using BRANODEX.Tests.Core;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    [Collection("ApplicatieParameters")]
    public class ConnectorSettingsTests
    {
        /// <summary>
        /// The office database's settings tables in a fresh SQLite file, set as the one ApplicatieParametersService
        /// uses; the application table counts as up to date.
        /// </summary>
        internal static DataBase Database()
        {
            var db = OdbcTestDatabase.Create(
                "CREATE TABLE tblApplicatieParameters (ApplicatieID INTEGER, RelatieID INTEGER, MedewerkerId INTEGER, Naam VARCHAR(50), Waarde VARCHAR(4000), IsEncrypted BIT)",
                "CREATE TABLE tblInstellingen (Naam VARCHAR(50), Waarde VARCHAR(20), DatumWijziging DATETIME)",
                $"INSERT INTO tblInstellingen VALUES ('tblApplicatiesVersienummer', '{Enum.GetValues(typeof(PMConnectApplicatieID)).Cast<int>().Max()}', NULL)");
            OdbcTestDatabase.KnowColumns(db, "tblApplicatieParameters", "ApplicatieId:int", "ApplicatieID:int", "RelatieID:int", "MedewerkerId:int",
                "Naam:varchar", "Waarde:varchar", "IsEncrypted:bit");
            return ApplicatieParametersService.DB = db;
        }

        private static void StoredEncryptedAndReadBack(Func<IConnectorContext, ISettingAccessor> accessor, params string[] keys)
        {
            var db = Database();
            using (var context = new TestContext())
            {
                var settings = accessor(context);
                foreach (var key in keys)
                {
                    settings.SetValueOf(key, "geheim-" + key);
                }
                settings.SetValueOf("AdministrationId", "ADM");
                settings.Save();

                var stored = (string)db.GetValue("Waarde", "tblApplicatieParameters", "Naam = 'applicatieParameters'");
                var read = accessor(context);
                Assert.Equal("ADM", read.ValueOf<string>("AdministrationId"));
                foreach (var key in keys)
                {
                    Assert.DoesNotContain("geheim-" + key, stored);
                    Assert.Equal("geheim-" + key, read.ValueOf<string>(key));
                }
            }
        }

        [Fact]
        public void TheEBoekhoudenSecurityCodesAreStoredEncrypted() =>
            StoredEncryptedAndReadBack(context => new BRANODEX.Connect.EBoekhouden.SettingAccessor(context), "SecurityCode1", "SecurityCode2");

        [Fact]
        public void TheYukiAccessKeyIsStoredEncrypted() =>
            StoredEncryptedAndReadBack(context => new BRANODEX.Connect.Yuki.SettingAccessor(context), "AccessKey");
    }
}
