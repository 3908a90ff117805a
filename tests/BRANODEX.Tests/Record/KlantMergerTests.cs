using System;
using System.Net.Http;
using System.Reflection;
using BRANODEX.Domain;
using BusinessLogic;
using BRANODEX.Kvk;
using BRANODEX.Security.Cryptography;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Online;
using Microsoft.Extensions.DependencyInjection;
using UserInterface.Kvk;
using Xunit;

namespace BRANODEX.Tests.Record
{
    // The register can't be had: the KvK client is pointed at a local server.
    [Collection("ConfigService")]
    public class KlantMergerTests : IDisposable
    {
        private readonly LocalServer _server = new LocalServer();

        [Fact]
        public void TheBaseProfileIsMergedIntoTheClient()
        {
            _server.Answer("GET /v1/basisprofielen/12345678", 200, "{\"kvkNummer\":\"12345678\",\"naam\":\"Acme BV\",\"totaalWerkzamePersonen\":4," +
                "\"handelsnamen\":[{\"naam\":\"Acme BV\",\"volgorde\":0},{\"naam\":\"Acme\",\"volgorde\":1},{\"naam\":\"Acme Noord\",\"volgorde\":2}]}");
            var configuration = new global::BRANODEX.Kvk.Configuration(_server.Uri, EncryptionService.EncryptString("sleutel"));
            var services = new ServiceCollection();
            services.AddKvkHttpClient(configuration, new CertificateValidator(new CertificateProvider()));
            var client = new KvkClient(services.BuildServiceProvider().GetRequiredService<IHttpClientFactory>().CreateClient("kvk"), new UriProvider(configuration.Uri));
            var relatie = RelatieService.CreateRelatie(RelatieType.Klant);

            using (new ConfigSandbox())
                new KlantMerger(Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet"), client).Merge(relatie, new SearchResult(EntryType.MainEstablishment, "12345678", null, null, "Acme BV", null, null));

            Assert.Equal(("Acme BV", "12345678", 4), (relatie.Naam, relatie.Klant.KvkNummer, relatie.Klant.AantalWerknemersVastgelegdKvk));
            Assert.Equal("- Acme" + Environment.NewLine + "- Acme Noord", relatie.Klant.OverigeHandelsnamen);
        }

        [Fact]
        public void AnEightDigitKvkNumberCanBeSearchedAndAFilterChangeAsksForPageOneAgain()
        {
            var search = new SearchDialogModel(new NoKvkClients()) { KvkNumber = "1234 5678", SearchPageNumber = 3 };

            Assert.True((bool)typeof(SearchDialogModel).GetMethod("CanSearch", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(search, null));
            search.FilterLegalPersons = true;
            Assert.Equal(1, search.SearchPageNumber);
        }

        private class NoKvkClients : IKvkClientFactory
        {
            public IKvkClient CreateClient() => throw new NotSupportedException();
        }

        public void Dispose() => _server.Dispose();
    }
}
