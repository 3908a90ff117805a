using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Kvk;
using BRANODEX.Security.Cryptography;
using Microsoft.Extensions.DependencyInjection;
using Xunit;

namespace BRANODEX.Tests.Online
{
    // The register can't be had: the "kvk" client of AddKvkHttpClient is pointed at a local server.
    public class KvkClientTests : IDisposable
    {
        private readonly LocalServer _server = new LocalServer();

        private IKvkClient CreateClient()
        {
            var configuration = new global::BRANODEX.Kvk.Configuration(_server.Uri, EncryptionService.EncryptString("sleutel"));
            var services = new ServiceCollection();
            services.AddKvkHttpClient(configuration, new CertificateValidator(new CertificateProvider()));
            var httpClient = services.BuildServiceProvider().GetRequiredService<IHttpClientFactory>().CreateClient("kvk");
            return new KvkClient(httpClient, new UriProvider(configuration.Uri));
        }

        [Fact]
        public void SearchesByNumberAndNameAndMapsTheAnswer()
        {
            _server.Answer("GET /v2/zoeken?kvkNummer=12345678&naam=Acme&type=hoofdvestiging&pagina=2&resultatenPerPagina=5", 200,
                "{\"totaal\":2500,\"resultaten\":[{\"kvkNummer\":\"12345678\",\"vestigingsnummer\":\"000012345678\",\"naam\":\"Acme BV\",\"type\":\"hoofdvestiging\"," +
                "\"adres\":{\"binnenlandsAdres\":{\"type\":\"bezoekadres\",\"straatnaam\":\"Kerkstraat\",\"huisnummer\":12,\"huisletter\":\"a\",\"postcode\":\"1234 AB\",\"plaats\":\"Utrecht\"}}}]}")
                .Answer("GET /v1/basisprofielen/12345678", 200, "{\"kvkNummer\":\"12345678\",\"naam\":\"Acme BV\",\"indNonMailing\":\"Nee\",\"totaalWerkzamePersonen\":4," +
                "\"handelsnamen\":[{\"naam\":\"Acme\",\"volgorde\":1},{\"naam\":\"Acme BV\",\"volgorde\":0}],\"sbiActiviteiten\":[{\"sbiCode\":\"6920\",\"sbiOmschrijving\":\"Accountants\",\"indHoofdactiviteit\":\"Ja\"}]}");
            var client = CreateClient();

            var result = client.Search(new SearchOptions { KvkNumber = "12345678", TradeName = "Acme", EntryTypes = new[] { EntryType.MainEstablishment } }, 2, 5);
            var profile = client.GetBaseProfile("12345678");

            Assert.Equal("sleutel", _server.Received.First().ApiKey);
            Assert.Equal(1000, result.TotalItems);
            var found = result.Items.Single();
            Assert.Equal((EntryType.MainEstablishment, "000012345678", "Acme BV"), (found.Type, found.EstablishmentNumber, found.TradeName));
            Assert.Equal(("Kerkstraat 12a", "1234 AB  Utrecht", "Nederland", AddressType.Visit), (found.Address.StreetHouseNumber, found.Address.PostalCodeCity, found.Address.Country, found.Address.Type));
            Assert.Equal(new[] { "Acme BV", "Acme" }, profile.TradeNames);
            Assert.Equal(("6920", true, 4), (profile.Activities.Single().Code, profile.Activities.Single().IsPrimary, profile.NumberOfEmployees));
            Assert.Null(client.GetOwner("87654321"));
        }

        [Fact]
        public void AnErrorAnswerBecomesAnInvalidRequestWithTheServiceErrors()
        {
            _server.Answer("GET /v1/basisprofielen/1234", 400, "{\"fout\":[{\"code\":\"IPD1999\",\"omschrijving\":\"Het kvkNummer is ongeldig\"}]}");

            var exception = Assert.Throws<InvalidRequestException>(() => CreateClient().GetBaseProfile("1234"));

            Assert.Equal(("IPD1999", "Het kvkNummer is ongeldig"), (exception.Errors.Single().Code, exception.Errors.Single().Description));
        }

        public void Dispose() => _server.Dispose();
    }
}
