using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Connect;
using BRANODEX.Connect.Visma.Services;
using BRANODEX.Connect.Visma.Services.DataTransfer;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class VismaTests
    {
        [Fact]
        public void BalancesOnTheEndDateAreWrittenWithTheAccountsRgsCode()
        {
            using (var service = new LocalService((request, body) =>
                request.StartsWith("GET /v2/accountbalances/2024-03-31?") ? (200, "{\"Data\":[{\"AccountNumber\":400,\"AccountName\":\"Kas\",\"Balance\":12.5},{\"AccountNumber\":8000,\"AccountName\":\"Omzet\",\"Balance\":-12.5}]}")
                : request.StartsWith("GET /v2/accounts?") ? (200, "{\"Data\":[{\"Number\":\"0400\",\"ReferenceCode\":\"BLimKas\"}]}") : (404, "")))
            using (var context = new TestContext())
            {
                var apiClient = new ApiClient(new HttpClient(), new UriProvider(service.Uri), false);
                var accounts = apiClient.GetAccounts().ToArray();

                apiClient.GetAccountBalances(new DateTime(2024, 3, 31)).MapToTrialBalance(number => accounts.FirstOrDefault(a => a.Number.TrimStart('0') == number.ToString()))
                    .SerializeToXmlFile(context.OutputFilePath);

                var rows = context.Rows().ToList();
                Assert.Equal(new[] { "0400", "BLimKas", "12.5" }, new[] { "Code", "RgsCode", "Debit" }.Select(n => (string)rows[0].Element(n)));
                Assert.Equal("-12.5", (string)rows[1].Element("Credit"));
            }
        }

        [Fact]
        public void ARefusedTokenIsNotAuthorized()
        {
            using (var service = new LocalService((request, body) => (401, "")))
            {
                var exception = Assert.Throws<ApiClientException>(() => new ApiClient(new HttpClient(), new UriProvider(service.Uri), false).GetAccounts().ToList());
                Assert.Equal("Not Authorized", exception.Message);
            }
        }
    }
}
