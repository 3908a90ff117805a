using System;
using System.Net.Http;
using BRANODEX.Connect.SnelStartOnline;
using BRANODEX.IdentityModel;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class SnelStartOnlineTests
    {
        private static SnelStartAuthorizationClient AuthorizationClient(Uri server)
        {
            var configuration = new IdentityModelConfiguration(new Uri("https://auth.example"), "SnelStart", ClientAuthenticationMethod.None, null, null, new Uri(server, "b2b/token"),
                null, null, null, null, null, new string[0], new string[0], new string[0], new[] { "clientkey" }, new string[0], new string[0]);
            var options = new AuthorizationClientOptions();
            var client = new AuthorizationClientFactory(new MessageHandlerFactory().CreateMessageHandler(), configuration, options).CreateClient();
            return new SnelStartAuthorizationClient(client, configuration, options);
        }

        [Fact]
        public void TheClientKeyOpensTheColumnBalanceOfTheDateRange()
        {
            string token = null;
            using (var service = new LocalService((request, body) =>
            {
                if (request.StartsWith("POST /b2b/token")) return (200, "{\"access_token\":\"abc\",\"token_type\":\"bearer\",\"expires_in\":3600}");
                return request == "GET /rapportages/kolommenbalans?start=2024-01-01&end=2024-03-31"
                    ? (200, "[{\"grootboekNummer\":8000,\"grootboekOmschrijving\":\"Omzet\",\"verliesEnWinstCredit\":42.5,\"rgsCode\":[{\"versie\":\"3.3\",\"rgsCode\":\"WOmzOud\"},{\"versie\":\"3.5\",\"rgsCode\":\"WOmzNop\"}]}," +
                             "{\"grootboekNummer\":1000,\"grootboekOmschrijving\":\"Kas\",\"balansDebet\":42.5}]")
                    : (404, "");
            }))
            {
                token = AuthorizationClient(service.Uri).GetClientKeyToken("sleutel").Value;
                var trialBalance = new ApiClient(new HttpClient(), new UriProvider(service.Uri), false).GetTrialBalance(new DateTime(2024, 1, 1), new DateTime(2024, 3, 31));

                Assert.Equal("abc", token);
                Assert.Equal(new[] { "1000", "8000" }, trialBalance.LedgerAccountBalances.ConvertAll(b => b.Code));
                Assert.Equal("WOmzNop", trialBalance.LedgerAccountBalances[1].RgsCode);
                Assert.Equal(42.5m, trialBalance.LedgerAccountBalances[1].Credit);
            }
        }

        [Fact]
        public void AnInvalidClientKeyIsRefused()
        {
            using (var service = new LocalService((request, body) => (400, "{\"error\":\"GrantType clientkey was found. Invalid length for a Base-64 char array or string.\"}")))
            {
                Assert.Throws<UnsupportedGrantTypeException>(() => AuthorizationClient(service.Uri).GetClientKeyToken("fout"));
            }
        }

        [Fact]
        public void TheClientKeyIsStoredEncrypted()
        {
            var settings = new MemorySettings();

            new SnelStartSettingAccessor(settings).SetClientKey("sleutel-123");

            Assert.NotEqual("sleutel-123", settings.Values["ClientKey"]);
            Assert.Equal("sleutel-123", new SnelStartSettingAccessor(settings).GetClientKey());
        }
    }
}
