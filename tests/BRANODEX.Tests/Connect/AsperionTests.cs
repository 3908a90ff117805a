using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Connect;
using BRANODEX.Connect.Asperion;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class AsperionTests
    {
        private const string Ledgers = "[" +
            "{\"bookyear\":2024,\"bookperiod\":0,\"ledgerAccountId\":1000,\"ledgerAccountDescription\":\"Kas\",\"amount\":100.00,\"rcsfi\":{\"code\":\"BLimKas\"}}," +
            "{\"bookyear\":2024,\"bookperiod\":3,\"ledgerAccountId\":1000,\"ledgerAccountDescription\":\"Kas\",\"amount\":50.25}," +
            "{\"bookyear\":2024,\"bookperiod\":2,\"ledgerAccountId\":8000,\"ledgerAccountDescription\":\"Omzet\",\"amount\":-150.25}]";

        [Fact]
        public void LedgersUpToThePeriodAreWrittenAsTrialBalance()
        {
            using (var service = new LocalService((request, body) => request == "GET /v1/ledgers/grouped?bookyear=2024&bookperiodfrom=0&bookperiodto=3" ? (200, Ledgers) : (404, "")))
            using (var context = new TestContext())
            {
                var apiClient = new ApiClient(new HttpClient(), new UriProvider(new Uri(service.Uri, "v1/")));

                TrialBalanceMapper.MapToTrialBalance(apiClient.GetLegersGrouped(2024, 3)).SerializeToXmlFile(context.OutputFilePath);

                var rows = context.Rows().ToList();
                Assert.Equal(new[] { "1000", "BLimKas", "Kas", "150.25", "0" }, new[] { "Code", "RgsCode", "Description", "Debit", "Credit" }.Select(n => (string)rows[0].Element(n)));
                Assert.Equal("-150.25", (string)rows[1].Element("Credit"));
                Assert.True(AsperionConnectorFactory.GetFinancialDataFormat().NegativeCredit);
            }
        }

        [Fact]
        public void ARefusedTokenIsNoAccess()
        {
            using (var service = new LocalService((request, body) => (401, "")))
            {
                var apiClient = new ApiClient(new HttpClient(), new UriProvider(service.Uri));

                Assert.Throws<UnauthorizedAccessException>(() => apiClient.GetLegersGrouped(2024, 3));
            }
        }
    }
}
