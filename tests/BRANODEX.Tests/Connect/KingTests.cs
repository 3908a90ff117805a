using BRANODEX.Connect;
using BRANODEX.Connect.King.AppLogic;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    [Collection("ApplicatieParameters")]
    public class KingTests
    {
        [Fact]
        public void TheStoredParametersReadBackAndAnEmptyFieldKeepsItsValue()
        {
            var stored = new ConnectorParameters { OdbcDsnNaam = "KingDataDigger Demo", OdbcDriver = "King", SoortCijfers = "Voorlopig" }.ToString();

            var read = new ConnectorParameters { Dummy = "vorige" }.fromString(stored);

            Assert.Equal(new[] { "KingDataDigger Demo", "King", "Voorlopig", "vorige" }, new[] { read.OdbcDsnNaam, read.OdbcDriver, read.SoortCijfers, read.Dummy });
        }

        [Fact]
        public void ADataSourceThatCanNotBeReachedIsReported()
        {
            // The program makes the connector in ConnectCommonApplogic, whose context reads the customer from SQL Server;
            // the test makes it as that does, and its calling assembly gives the application id None.
            ConnectorSettingsTests.Database();
            var parameters = new ConnectorParameters { OdbcDsnNaam = "KingDataDigger Onbekend", SoortCijfers = "Voorlopig" }.ToString();
            ApplicatieParametersService.Save(new ApplicatieParameters { Parameters = parameters }, "jan", "pw", false, 7, PMConnectApplicatieID.None, 3);
            var properties = KingConnector.getConnectorProperties();
            properties.CurrentKlantId = 7;
            properties.CurrentMedewerkerId = 3;

            var connector = new KingConnector(properties);

            Assert.Equal("KingDataDigger Onbekend", connector.CurrentConnAdminParameters.OdbcDsnNaam);
            Assert.StartsWith("Er kon geen verbinding met King gemaakt worden.", connector.getSaldiBalans(2024, 3));
        }
    }
}
