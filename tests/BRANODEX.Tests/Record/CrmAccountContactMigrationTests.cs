using System;
using System.Net.Http;
using System.Linq;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using BRANODEX.Tests.BaseLayer;
using BRANODEX.Tests.Online;
using BusinessLogic;
using Microsoft.Extensions.DependencyInjection;
using UserInterface.Online.Crm;
using UserInterface.Online.Crm.Migrations;
using Xunit;

namespace BRANODEX.Tests.Record
{
    // MigrateAsync can't run under Mono (its dialogs go through Dispatcher.Invoke(Action), which Mono's WindowsBase
    // lacks) and past validation it reads and saves through EF on SQL Server: what runs here is the mapping of the
    // relation and its contacts to accounts and contacts and their validation, with the client pointed at a local CRM server.
    [Collection("ConfigService")]
    public class CrmAccountContactMigrationTests : IDisposable
    {
        private const string Account = "0f8fad5b-d9cb-469f-a165-70867728950e";
        private static readonly Guid Afdeling = Guid.Parse("7c9e6679-7425-40de-944b-e07fc1f90ae7");
        private readonly LocalServer _server = new LocalServer();

        private sealed class LocalCrm : ICrmConfigurationProvider
        {
            public Uri Uri;
            public ICrmConfiguration GetConfiguration(string licenseeNumber) => new global::BRANODEX.Online.Crm.Configuration(Uri, $"openid {licenseeNumber}.Crm.api");
        }

        [Fact]
        public void TheRelationIsMappedToAnAccountThatNeedsAShortName()
        {
            var httpClientFactory = new ServiceCollection().AddCrmHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            var client = new CrmClientFactory(httpClientFactory, new SignedIn().Client, new LocalCrm { Uri = _server.Uri }).CreateClient("12345");
            var relatie = RelatieService.CreateRelatie(RelatieType.Klant);
            relatie.Naam = "Acme BV";
            relatie.Internetadres = "www.acme.nl";
            relatie.Klant.Klantnummer = "K1";

            using (new ConfigSandbox())
            {
                var db = Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet");
                var migration = new RelatieMigrationModel(relatie, db, client.Accounts, client.LegalForms);

                Assert.False(migration.IsValid());
                Assert.Equal(("Acme BV", "https://www.acme.nl", "K1", (Guid?)Guid.Empty), (migration.Account.FullName, migration.Account.Website, migration.Account.AccountNumber, migration.Account.LegalFormId));
                Assert.Equal((ValidationStatus.Failed, "Name"), (migration.ValidationStatus, string.Join(",", migration.ValidationResults.SelectMany(r => r.MemberNames))));
                Assert.True(migration.DisplayValidationErrorsCommand.CanExecute(null));
                relatie.Zoekcode = "ACME";
                Assert.True(new RelatieMigrationModel(relatie, db, client.Accounts, client.LegalForms).IsValid());
            }
            Assert.Empty(_server.Received);
        }

        [Fact]
        public void TheContactIsMappedWithTheLookupsOfTheCrmAndNeedsAValidEmail()
        {
            string Lijst(string naam) => $"[{{\"id\":\"{Guid.NewGuid()}\",\"name\":\"Anders\"}},{{\"id\":\"{Afdeling}\",\"name\":\"{naam}\"}}]";
            foreach (var (pad, naam) in new[] { ("departments", "Financiën"), ("positions", "Directeur"), ("salutations", "Mevrouw"), ("titlesbefore", "mr."), ("titlesafter", "MSc") })
                _server.Answer($"GET /_api/masterdata/{pad}?$top=50", 200, Lijst(naam));
            var client = new CrmClientFactory(new ServiceCollection().AddCrmHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>(),
                new SignedIn().Client, new LocalCrm { Uri = _server.Uri }).CreateClient("12345");
            var relatie = new Relatie { PmOnlineCrmAccountId = Guid.Parse(Account) };
            var contactpersoon = new RelatieContactpersoon { Relatie = relatie, Afdeling = "financiën", Functie = "Directeur", Email = "geen adres",
                Persoon = new Persoon { Achternaam = "Jansen", Voorvoegsels = "mr.", Aanhef = new Aanhef { Naam = "Mevrouw" } } };

            RelatieContactpersoonMigrationModel migration;
            using (new ConfigSandbox())
                migration = new RelatieContactpersoonMigrationModel(contactpersoon, Entities.CreateDbContext("Data Source=localhost;Initial Catalog=Niet"), client.Contacts,
                    client.ContactDepartments, client.ContactPositions, client.Accounts, client.Persons, client.TitlesBefore, client.Salutations, client.TitlesAfter);

            var contact = migration.Contact;
            Assert.Equal((Guid.Parse(Account), (Guid?)Afdeling, (Guid?)Afdeling, (Guid?)Afdeling, Afdeling, (Guid?)null),
                (contact.AccountId, contact.DepartmentId, contact.PositionId, contact.Person.TitlesBeforeId, contact.Person.SalutationId, contact.Person.TitlesAfterId));
            Assert.False(migration.IsValid());
            Assert.Equal("Email", string.Join(",", migration.ValidationResults.SelectMany(r => r.MemberNames)));
        }

        public void Dispose() => _server.Dispose();
    }
}
