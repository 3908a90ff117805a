using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Connect;
using BRANODEX.Connect.Multivers;
using BRANODEX.Security.Cryptography;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class MultiversTests
    {
        [Fact]
        public void TheTrialBalanceOfThePeriodIsWrittenWithoutEmptyAccounts()
        {
            const string lines = "[{\"accountId\":\"1000\",\"description\":\"Kas\",\"rgsCode\":\"BLimKas\",\"debit\":80.5,\"credit\":0}," +
                "{\"accountId\":\"1100\",\"description\":\"Bank\",\"debit\":0,\"credit\":0},{\"accountId\":\"8000\",\"description\":\"Omzet\",\"debit\":0,\"credit\":80.5}]";
            using (var service = new LocalService((request, body) => request == "GET /api/ADM1/TrialBalanceInfoList?fiscalYear=2024&periodTo=3" ? (200, lines) : (404, "")))
            using (var context = new TestContext())
            {
                new ApiClient(new HttpClient(), new UriProvider(service.Uri)).GetTrialBalance("ADM1", 2024, 3).SerializeToXmlFile(context.OutputFilePath);

                var rows = context.Rows().ToList();
                Assert.Equal(new[] { "1000", "8000" }, rows.Select(r => (string)r.Element("Code")));
                Assert.Equal("-80.5", (string)rows[1].Element("Balance"));
            }
        }

        [Fact]
        public void AnErrorAnswerCarriesTheBody()
        {
            using (var service = new LocalService((request, body) => (500, "administratie bestaat niet")))
            {
                var exception = Assert.Throws<ApiClientException>(() => new ApiClient(new HttpClient(), new UriProvider(service.Uri)).GetTrialBalance("X", 2024, 1));
                Assert.Contains("administratie bestaat niet", exception.Message);
            }
        }

        [Fact]
        public void TheClientCredentialsAreStoredEncrypted()
        {
            var settings = new MemorySettings();

            settings.SetClientId("client-1").SetClientSecret("geheim");

            Assert.Equal("geheim", EncryptionService.DecryptString(settings.Values["ClientSecret"]));
            Assert.Equal(new[] { "client-1", "geheim" }, new[] { settings.GetClientId(), settings.GetClientSecret() });
        }
    }
}
