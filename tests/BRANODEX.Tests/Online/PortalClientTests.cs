using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Online.Portal;
using Microsoft.Extensions.DependencyInjection;
using Xunit;

namespace BRANODEX.Tests.Online
{
    public class PortalClientTests : IDisposable
    {
        private readonly LocalServer _server = new LocalServer();

        internal sealed class LocalPortal : IConfigurationProvider
        {
            public Uri Uri;
            public IConfiguration GetConfiguration() => new global::BRANODEX.Online.Portal.Configuration(Uri, "openid multi-tenant.Portal.api");
        }

        [Fact]
        public void ReadsAndSearchesLicenseesAndReportsAnUnknownOne()
        {
            _server.Answer("GET /_api/licensees/12345", 200, "{\"licenseeNumber\":\"12345\",\"fullName\":\"Kantoor De Vries\"}")
                .Answer("GET /_api/licensees?$search=vries&$top=50", 200, "[{\"licenseeNumber\":\"12345\"},{\"licenseeNumber\":\"23456\"}]");
            var user = new SignedIn();
            var httpClientFactory = new ServiceCollection().AddPortalHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            var client = new PortalClientFactory(httpClientFactory, user.Client, new LocalPortal { Uri = _server.Uri }).CreateClient();

            var licensee = client.GetLicenseeByLicenseeNumberAsync("12345").Result;
            var found = client.SearchLicensees("vries").Select(l => l.LicenseeNumber);
            var unknown = Assert.Throws<AggregateException>(() => client.GetLicenseeByLicenseeNumberAsync("99999").Result).InnerException;

            Assert.Equal("openid multi-tenant.Portal.api", user.Scopes.Single());
            Assert.Equal("Bearer token-1", _server.Received.First().Authorization);
            Assert.Equal("Kantoor De Vries", licensee.FullName);
            Assert.Equal(new[] { "12345", "23456" }, found);
            Assert.Equal("Licentiehouder 99999 is niet gevonden.", Assert.IsType<LicenseeNotFoundException>(unknown).Message);
        }

        public void Dispose() => _server.Dispose();
    }
}
