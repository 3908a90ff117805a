using BRANODEX.Connect.King.AppLogic;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class KingTests
    {
        [Fact]
        public void TheStoredParametersReadBackAndAnEmptyFieldKeepsItsValue()
        {
            var stored = new ConnectorParameters { OdbcDsnNaam = "KingDataDigger Demo", OdbcDriver = "King", SoortCijfers = "Voorlopig" }.ToString();

            var read = new ConnectorParameters { Dummy = "vorige" }.fromString(stored);

            Assert.Equal(new[] { "KingDataDigger Demo", "King", "Voorlopig", "vorige" }, new[] { read.OdbcDsnNaam, read.OdbcDriver, read.SoortCijfers, read.Dummy });
        }
    }
}
