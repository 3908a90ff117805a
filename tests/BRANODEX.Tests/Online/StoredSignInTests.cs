using System;
using System.Linq;
using System.Net.Http;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.Online;
using BRANODEX.Online.Crm;
using BRANODEX.Online.DigiRecord;
using BRANODEX.Online.Portal;
using Microsoft.Extensions.DependencyInjection;
using Xunit;
using InProcessPipe = BRANODEX.Tests.IdentityModel.TokenStoreTests.InProcessPipe;

namespace BRANODEX.Tests.Online
{
    /// <summary>
    /// The client factories as ApiAccess joins them: they sign in through the token store (the token server's
    /// handlers in-process), for the authority "sts.example" and the client "app".
    /// </summary>
    public class StoredSignInTests : IDisposable
    {
        private readonly LocalServer _server = new LocalServer();
        private readonly AccessTokenRepository _tokens = new AccessTokenRepository(new InProcessPipe());
        private readonly CookieRepository _cookies = new CookieRepository(new InProcessPipe());

        private IHttpClientFactory HttpClients() => new ServiceCollection().AddCrmHttpClient().AddDigiRecordHttpClient().AddPortalHttpClient()
            .BuildServiceProvider().GetRequiredService<IHttpClientFactory>();

        [Fact]
        public void ClientsUseTheTokenTheSignInStoredAndSignInOnlyForAScopeWithoutOne()
        {
            _server.Answer("GET /_api/dossiers?$top=50", 200, "[]").Answer("GET /_api/licensees/12345", 200, "{\"licenseeNumber\":\"12345\"}");
            var user = new SignedIn();
            var signIn = new StoredTokenAuthorizationClient(user.Client, _tokens, _cookies, "sts.example", "app");

            // DigiRecordAccess.SignIn: the accessor of the licensee's DigiRecord scope.
            new AuthorizationAccessor(user.Client, _tokens, _cookies,
                new AuthorizationAccessorOptions { Authority = "sts.example", ClientId = "app", Scope = "openid 12345.DigiRecord.api" }).SignIn();
            new DigiRecordClientFactory(HttpClients(), signIn, new DigiRecordClientTests.LocalDigiRecord { Uri = _server.Uri }).CreateClient("12345").Dossiers.GetDossiers();
            var portals = new PortalClientFactory(HttpClients(), signIn, new PortalClientTests.LocalPortal { Uri = _server.Uri });
            portals.CreateClient();
            var licensee = portals.CreateClient().GetLicenseeByLicenseeNumberAsync("12345").Result;

            Assert.Equal(new[] { "openid 12345.DigiRecord.api", "openid multi-tenant.Portal.api" }, user.Scopes);
            Assert.Equal("token-1", _tokens.Get("sts.example", "app", "openid multi-tenant.Portal.api").Value);
            Assert.Equal(new[] { "Bearer token-1", "Bearer token-1" }, _server.Received.Select(r => r.Authorization));
            Assert.Equal("12345", licensee.LicenseeNumber);
        }

        [Fact]
        public void AnExpiredStoredTokenIsRefreshedAtTheTokenEndpointAndStoredInsteadOfSigningInAgain()
        {
            _server.Answer("POST /connect/token", 200, "{\"access_token\":\"at2\",\"expires_in\":3600,\"refresh_token\":\"rt2\",\"scope\":\"openid 12345.Crm.api\"}")
                .Answer("GET /_api/masterdata/legalforms?$top=50", 200, "[{\"name\":\"Besloten vennootschap\"}]");
            _tokens.AddOrUpdate(new AccessToken { Authority = "sts.example", ClientId = "app", Scope = "openid 12345.Crm.api", Value = "at1", RefreshToken = "rt1", ExpiresOn = DateTimeOffset.Now.AddMinutes(-1) });
            // The sign-in client of the tests of the sign-in library: it has no authorization endpoint, so signing in would fail.
            var client = BRANODEX.Tests.IdentityModel.AuthorizationClientTests.CreateClient(_server.Uri, ClientAuthenticationMethod.Parameters);
            var signIn = new StoredTokenAuthorizationClient(client, _tokens, _cookies, "sts.example", "app");

            var legalForm = new CrmClientFactory(HttpClients(), signIn, new CrmClientTests.LocalCrm { Uri = _server.Uri }).CreateClient("12345").LegalForms.GetLegalForms().Single();

            Assert.Equal(new[] { ("POST /connect/token", (string)null), ("GET /_api/masterdata/legalforms?$top=50", "Bearer at2") }, _server.Received.Select(r => (r.Request, r.Authorization)));
            Assert.StartsWith("grant_type=refresh_token&refresh_token=rt1&client_id=app", _server.Received.First().Body);
            Assert.Equal(("at2", "rt2"), (_tokens.Get("sts.example", "app", "openid 12345.Crm.api").Value, _tokens.Get("sts.example", "app", "openid 12345.Crm.api").RefreshToken));
            Assert.Equal("Besloten vennootschap", legalForm.Name);
        }

        public void Dispose() => _server.Dispose();
    }
}
