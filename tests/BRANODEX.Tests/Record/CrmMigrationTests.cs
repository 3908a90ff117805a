using System;
using System.Linq;
using System.Net.Http;
using System.Threading;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using BRANODEX.Tests.Online;
using Microsoft.Extensions.DependencyInjection;
using UserInterface.Online.Crm;
using UserInterface.Online.Crm.Migrations;
using Xunit;

namespace BRANODEX.Tests.Record
{
    // BRANODEX CRM can't be had: the client is pointed at a local server, as in CrmClientTests.
    public class CrmMigrationTests : IDisposable
    {
        private const string Account = "0f8fad5b-d9cb-469f-a165-70867728950e", Created = "7c9e6679-7425-40de-944b-e07fc1f90ae7";
        private readonly LocalServer _server = new LocalServer();
        private readonly SignedIn _user = new SignedIn();

        private sealed class LocalCrm : ICrmConfigurationProvider
        {
            public Uri Uri;
            public ICrmConfiguration GetConfiguration(string licenseeNumber) => new global::BRANODEX.Online.Crm.Configuration(Uri, $"openid {licenseeNumber}.Crm.api");
        }

        private RelatieAdresMigrationModel Migration(string straat)
        {
            var httpClientFactory = new ServiceCollection().AddCrmHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            var client = new CrmClientFactory(httpClientFactory, _user.Client, new LocalCrm { Uri = _server.Uri }).CreateClient("12345");
            var adres = new Adres { IsPostbus = false, Straat = straat, Huisnummer = "12", Postcode = "1234 AB", Plaats = "Utrecht", Land = new Land { IsoCode2 = "NL" } };
            var migration = new RelatieAdresMigrationModel(new RelatieAdres { AdresTypeID = 4, Adres = adres }, client.AccountAddresses);
            migration.AccountAddress.AccountId = Guid.Parse(Account);
            return migration;
        }

        [Fact]
        public void AnAddressIsCreatedOnceForTheAccountWithItsType()
        {
            _server.Answer($"POST /_api/accounts/{Account}/addresses", 201, $"{{\"id\":\"{Created}\"}}");
            var migration = Migration("Kerkstraat");

            var first = migration.MigrateAsync(CancellationToken.None).Result;
            var again = migration.MigrateAsync(CancellationToken.None).Result;

            Assert.True(first && again);
            Assert.Equal((MigrationStatus.Completed, Guid.Parse(Created), AddressType.Statutory), (migration.Status, migration.AccountAddress.Id, migration.AccountAddress.AddressType));
            Assert.Contains("\"street\":\"Kerkstraat\"", _server.Received.Single().Body);
        }

        [Fact]
        public void AnInvalidAddressFailsWithoutARequest()
        {
            var migration = Migration(null);

            Assert.False(migration.MigrateAsync(CancellationToken.None).Result);
            Assert.Equal((MigrationStatus.Failed, ValidationStatus.Failed, "De validatie is mislukt."), (migration.Status, migration.ValidationStatus, migration.StatusReason));
            Assert.True(migration.DisplayValidationErrorsCommand.CanExecute(null));
            Assert.Empty(_server.Received);
        }

        public void Dispose() => _server.Dispose();
    }
}
