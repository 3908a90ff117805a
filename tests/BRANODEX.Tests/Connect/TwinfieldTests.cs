using System.Linq;
using System.ServiceModel;
using BRANODEX.Connect.Twinfield;
using BRANODEX.Connect.Twinfield.ProcessXmlService;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class TwinfieldTests
    {
        private static ApiClient Client(LocalService service) =>
            new ApiClient(new ProcessXmlSoapClient(new BasicHttpBinding(), new EndpointAddress(service.Uri)), "token");

        private static string Answer(string result) => LocalService.Envelope(
            "<ProcessXmlStringResponse xmlns=\"http://www.twinfield.com/\"><ProcessXmlStringResult>" + System.Security.SecurityElement.Escape(result) + "</ProcessXmlStringResult></ProcessXmlStringResponse>");

        [Fact]
        public void LedgerBalancesOfThePeriodAndTheYearEndAreAddedPerAccount()
        {
            string header = null;
            using (var service = new LocalService((action, body) =>
            {
                header = body;
                var yearEnd = body.Contains("2024/55");
                return (200, Answer("<browse><tr><td field=\"fin.trs.line.dim1\">1000</td><td field=\"fin.trs.line.dim1name\">Kas</td><td field=\"fin.trs.line.basevaluesigned\">" + (yearEnd ? "-100.00" : "250.50") + "</td></tr>"
                    + (yearEnd ? "" : "<tr><td field=\"fin.trs.line.dim1\">8000</td><td field=\"fin.trs.line.dim1name\">Omzet</td><td field=\"fin.trs.line.basevaluesigned\">-250.50</td></tr>") + "</browse>"));
            }))
            {
                var balances = Client(service).GetLedgerAccountBalances("NL001", 2024, 3).ToDictionary(b => b.Code);

                Assert.Equal(150.50m, balances["1000"].Debit);
                Assert.Equal(250.50m, balances["8000"].Credit);
                Assert.Contains("<AccessToken>token</AccessToken>", header);
                Assert.Contains("<CompanyCode>NL001</CompanyCode>", header);
            }
        }

        [Fact]
        public void AnErrorAnswerRaisesItsMessage()
        {
            using (var service = new LocalService((action, body) => (200, Answer("<columns msgtype=\"error\" msg=\"Geen toegang tot NL001.\"/>"))))
            {
                var exception = Assert.Throws<ApiClientException>(() => Client(service).GetLedgerAccountBalances("NL001", 2024, 3).ToList());
                Assert.Equal("Geen toegang tot NL001.", exception.Message);
            }
        }
    }
}
