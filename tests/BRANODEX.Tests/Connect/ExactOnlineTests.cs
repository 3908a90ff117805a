using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Connect;
using BRANODEX.Connect.ExactOnline;
using BRANODEX.Connect.ExactOnline.Rest;
using BRANODEX.Connect.ExactOnline.Xml;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class ExactOnlineTests
    {
        [Fact]
        public void TheClosingBalancesOfTheYearAreWrittenAsTrialBalance()
        {
            const string balances = "<eExact><Balances>"
                + "<Balance code=\"1000\"><Description>Kas</Description><Years><Year ReportingYear=\"2024\"><Close>120.00</Close></Year></Years></Balance>"
                + "<Balance code=\"1100\"><Description>Bank</Description><Years><Year ReportingYear=\"2024\"><Close>0</Close></Year></Years></Balance>"
                + "<Balance code=\"8000\"><Description>Omzet</Description><Years><Year ReportingYear=\"2024\"><Close>-120.00</Close></Year></Years></Balance>"
                + "</Balances></eExact>";
            using (var service = new LocalService((request, body) => request.StartsWith("GET /docs/XMLDownload.aspx?Topic=Balances&_Division_=12&Params_Year=2024&Params_PrevYears=0&Params_Period_From=1&Params_Period_To=3&Params_AfterEntry=1") ? (200, balances) : (404, "")))
            using (var context = new TestContext())
            {
                var client = new XmlClient(new HttpClient(), new XmlUriProvider(new Uri(service.Uri, "docs/").ToString()));

                new TrialBalance { LedgerAccountBalances = client.GetLedgerAccountBalances(12, 2024, 3).ToList() }.SerializeToXmlFile(context.OutputFilePath);

                var rows = context.Rows().ToList();
                Assert.Equal(new[] { "1000", "8000" }, rows.Select(r => (string)r.Element("Code")));
                Assert.Equal("-120.00", (string)rows[1].Element("Credit"));
                Assert.True(ExactOnlineConnectorFactory.GetFinancialDataFormat().NegativeCredit);
            }
        }

        [Fact]
        public void AnErrorMessageOfTheServiceIsRaised()
        {
            using (var service = new LocalService((request, body) => (401, "{\"error\":{\"code\":\"\",\"message\":{\"lang\":\"\",\"value\":\"Geen toegang tot administratie 12\"}}}")))
            {
                var client = new RestClient(new HttpClient(), new RestUriProvider(service.Uri.ToString()));

                Assert.Equal("Geen toegang tot administratie 12", Assert.Throws<ServiceClientException>(() => client.GetLedgerAccountClassificationMappings(12)).Message);
            }
        }

        [Fact]
        public void AnErrorPageWithoutJsonRaisesTheHttpStatus()
        {
            using (var service = new LocalService((request, body) => (503, "<html><body>Service Unavailable</body></html>")))
            {
                var client = new RestClient(new HttpClient(), new RestUriProvider(service.Uri.ToString()));

                Assert.Throws<HttpRequestException>(() => client.GetLedgerAccountClassificationMappings(12));
            }
        }
    }
}
