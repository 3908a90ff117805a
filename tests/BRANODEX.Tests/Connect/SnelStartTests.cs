using System;
using System.IO;
using System.Runtime.Serialization;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.Connect.SnelStart.AppLogic.helpers;
using SnelStartGatewayNET;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class SnelStartTests
    {
        [Fact]
        public void TheLoginSettingsReadBackWithTheSqlPasswordEncrypted()
        {
            var stored = algemeen.clsGWayLoginSettingsToString(new clsGWayLoginSettings
            {
                prpGWayDbAdministratieNaamSet = "Demo", prpGWayDbSqlServerNameSet = @"srv\snelstart", prpGWayDbSqlPasswordSet = "geheim", OnlineAdministrationIdSet = 4, AllUsers = true
            });

            var read = algemeen.clsGWayLoginSettingsFromString(stored);

            Assert.DoesNotContain("geheim", stored);
            Assert.Equal(new object[] { "Demo", @"srv\snelstart", "geheim", 4, true },
                new object[] { read.prpGWayDbAdministratieNaamGet, read.prpGWayDbSqlServerNameGet, read.prpGWayDbSqlPasswordGet, read.OnlineAdministrationIdGet, read.AllUsers });
        }

        /// <summary>
        /// The connector's constructor opens the database, which can't be had here; the gateway it talks to is
        /// the stand-in, reading the administrations of the file the environment names.
        /// </summary>
        private static SnelStartConnector Connector(string version)
        {
            var data = Path.GetTempFileName();
            File.WriteAllText(data, $"<gateway version=\"{version}\"><administration name=\"Demo\" user=\"jan\" password=\"pw\"/></gateway>");
            Environment.SetEnvironmentVariable("SNELSTART_GATEWAY_DATA", data);
            var connector = (SnelStartConnector)FormatterServices.GetUninitializedObject(typeof(SnelStartConnector));
            connector.SnelStart = new clsGWaySnelStart();
            return connector;
        }

        [Fact]
        public void TheGatewayOpensTheAdministrationForItsUserOnly()
        {
            var connector = Connector("12.80");
            var settings = new clsGWayLoginSettings { prpGWayAdmiUserNameSet = "jan", prpGWayAdmiUserPasswordSet = "pw", prpGWayDbAdministratieNaamSet = "Demo" };

            Assert.True(connector.TestSettings(settings).ConnectionSucceeded);
            settings.prpGWayAdmiUserPasswordSet = "fout";
            Assert.Equal("Het was niet mogelijk om met de opgegeven credentials in te loggen bij Snelstart!", connector.TestSettings(settings).ErrorMessage);
        }

        [Fact]
        public void ALongVersionMeansAWrongInstallation()
        {
            Assert.False(Connector("12.80.1.2345 (web)").RequestSnelstartVersionAsync().Result.SnelstartInstalled);
            Assert.Equal("Geïnstalleerd is 12.80", Connector("12.80").GetSnelstartVersion().Versionnumber);
        }
    }
}
