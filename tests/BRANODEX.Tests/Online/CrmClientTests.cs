using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.Online.Crm;
using Microsoft.Extensions.DependencyInjection;
using Xunit;

namespace BRANODEX.Tests.Online
{
    public class CrmClientTests : IDisposable
    {
        private const string A = "0f8fad5b-d9cb-469f-a165-70867728950e";
        private readonly LocalServer _server = new LocalServer();
        private readonly SignedIn _user = new SignedIn();

        internal sealed class LocalCrm : ICrmConfigurationProvider
        {
            public Uri Uri;
            public ICrmConfiguration GetConfiguration(string licenseeNumber) => new global::BRANODEX.Online.Crm.Configuration(Uri, $"openid {licenseeNumber}.Crm.api");
        }

        // As ApiAccess joins it: the named "Crm" client of AddCrmHttpClient, a signed-in user, and a
        // configuration that points at the local server.
        private ICrmClient CreateClient()
        {
            var httpClientFactory = new ServiceCollection().AddCrmHttpClient().BuildServiceProvider().GetRequiredService<IHttpClientFactory>();
            return new CrmClientFactory(httpClientFactory, _user.Client, new LocalCrm { Uri = _server.Uri }).CreateClient("12345");
        }

        [Fact]
        public void SearchesReadsCreatesAndUpdatesAccountsPersonsContactsAndAddresses()
        {
            _server.Answer("GET /_api/accounts?$search=acme&$skip=20&$top=10", 200, $"[{{\"id\":\"{A}\",\"name\":\"ACME\",\"fullName\":\"Acme BV\",\"accountType\":1}}]")
                .Answer($"GET /_api/accounts/{A}/addresses?$top=50", 200, "[{\"addressType\":3,\"street\":\"Kerkstraat\",\"houseNumber\":\"12\",\"zipCode\":\"1234 AB\",\"city\":\"Utrecht\",\"default\":true}]")
                .Answer($"GET /_api/accounts/{A}/contacts?includePerson=True&$top=50", 200, "[{\"email\":\"j@acme.nl\",\"person\":{\"lastName\":\"Jansen\",\"gender\":1}}]")
                .Answer("GET /_api/masterdata/legalforms?$top=50", 200, "[{\"name\":\"Besloten vennootschap\"}]")
                .Answer("POST /_api/persons", 201, $"{{\"id\":\"{A}\"}}")
                .Answer($"PUT /_api/accounts/{A}", 204, "");
            var client = CreateClient();

            var account = client.Accounts.SearchAccounts("acme", 3, 10).Single();
            var found = (account.FullName, account.AccountType);
            var address = client.AccountAddresses.GetAccountAddresses(account.Id).Single();
            var contact = client.Contacts.GetContacts(account.Id, true).Single();
            var person = client.Persons.NewPerson();
            person.LastName = "de Vries";
            person.Gender = 2;
            person.OwnerId = Guid.Parse(A);
            var created = client.Persons.CreatePerson(person);
            account.FullName = "Acme B.V.";
            client.Accounts.UpdateAccount(account);

            Assert.Equal(new[] { "openid 12345.Crm.api" }, _user.Scopes.Distinct());
            Assert.All(_server.Received, request => Assert.Equal("Bearer token-1", request.Authorization));
            Assert.Equal(("Acme BV", 1), found);
            Assert.Equal((AddressType.Invoice, true, "Kerkstraat 12, 1234 AB Utrecht"), (address.AddressType, address.IsDefault, address.ToString()));
            Assert.Equal("Jansen", contact.Person.LastName);
            Assert.Equal("Besloten vennootschap", client.LegalForms.GetLegalForms().Single().Name);
            Assert.Equal(Guid.Parse(A), created.Id);
            Assert.Contains("\"lastName\":\"de Vries\"", _server.Received.Single(r => r.Request == "POST /_api/persons").Body);
            Assert.Contains("\"fullName\":\"Acme B.V.\"", _server.Received.Single(r => r.Request.StartsWith("PUT")).Body);
        }

        [Fact]
        public void AnInvalidPersonIsRefusedBeforeAnythingIsSent()
        {
            var client = CreateClient();
            var person = client.Persons.NewPerson();
            person.Email = "geen-adres";

            var exception = Assert.Throws<ValidationFailedException>(() => client.Persons.CreatePerson(person));

            Assert.Contains("Achternaam is verplicht.", exception.ValidationResults.Select(result => result.ErrorMessage));
            Assert.Contains("E-mailadres is geen geldig e-mailadres.", exception.ValidationResults.Select(result => result.ErrorMessage));
            Assert.Empty(_server.Received);
        }

        [Theory]
        [InlineData(422, "{\"message\":\"Ongeldig\",\"error\":{\"details\":\"Naam bestaat al\"}}", typeof(ValidationFailedException), "Validation Failed")]
        [InlineData(403, "", typeof(UnauthorizedAccessException), "403 Forbidden")]
        [InlineData(409, "{\"message\":\"Account is gearchiveerd\"}", typeof(UserFriendlyException), "Account is gearchiveerd")]
        [InlineData(500, "", typeof(CrmClientException), "500 Internal Server Error")]
        public void AFailedRequestBecomesTheMatchingException(int status, string body, Type type, string message)
        {
            _server.Answer($"GET /_api/accounts/{A}", status, body);

            var exception = Assert.ThrowsAny<Exception>(() => CreateClient().Accounts.GetAccount(Guid.Parse(A)));

            Assert.Equal((type, message), (exception.GetType(), exception.Message));
        }

        public void Dispose() => _server.Dispose();
    }
}
