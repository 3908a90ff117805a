using System;
using System.IdentityModel.Tokens.Jwt;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security.Claims;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.JsonWebToken;
using Xunit;

namespace BRANODEX.Tests.IdentityModel
{
    // The sign-in server can't be had: a local HttpListener answers as RFC 6749 section 5 says.
    public class AuthorizationClientTests
    {
        private string _form;
        private string _authorization;

        private Uri Serve(int status, string json)
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            var listener = new HttpListener();
            listener.Prefixes.Add($"http://127.0.0.1:{port}/");
            listener.Start();
            Task.Run(() =>
            {
                var context = listener.GetContext();
                _form = new StreamReader(context.Request.InputStream).ReadToEnd();
                _authorization = context.Request.Headers["Authorization"];
                var body = Encoding.UTF8.GetBytes(json);
                context.Response.StatusCode = status;
                context.Response.ContentType = "application/json";
                context.Response.OutputStream.Write(body, 0, body.Length);
                context.Response.Close();
                listener.Stop();
            });
            return new Uri($"http://127.0.0.1:{port}/");
        }

        internal static IAuthorizationClient CreateClient(Uri server, ClientAuthenticationMethod method)
        {
            var configuration = new IdentityModelConfiguration(new Uri("https://sts.example"), "Test", method, null, null, new Uri(server, "connect/token"),
                new Uri(server, "connect/introspect"), null, null, null, null, new string[0], new string[0], new string[0], new string[0], new string[0], new[] { "sub" });
            var handler = new IntrospectionHandler(new HttpClientMessageInvokerFactory());
            handler.SetNextHandler(new RefreshTokenHandler(new HttpClientMessageInvokerFactory()))
                .SetNextHandler(new InvalidGrantHandler())
                .SetNextHandler(new InvalidRequestHandler())
                .SetNextHandler(new TemporaryUnavailableHandler())
                .SetNextHandler(new UnexpectedErrorHandler());
            var options = new AuthorizationClientOptions { ClientId = "app", ClientSecret = "s&cret", DefaultScope = "openid" };
            return new AuthorizationClientFactory(handler, configuration, options).CreateClient();
        }

        [Theory]
        [InlineData(ClientAuthenticationMethod.PostValues, "&client_id=app&client_secret=s%26cret", null)]
        [InlineData(ClientAuthenticationMethod.ClientSecretBasic, "", "Basic YXBwOnMlMjZjcmV0")]
        public void RefreshTokenSendsTheGrantWithTheClientCredentialsAndReadsTheNewToken(ClientAuthenticationMethod method, string credentials, string authorization)
        {
            var server = Serve(200, "{\"access_token\":\"at2\",\"expires_in\":3600,\"refresh_token\":\"rt2\",\"scope\":\"openid api\"}");

            var token = CreateClient(server, method).RefreshToken("rt1");

            Assert.Equal("grant_type=refresh_token&refresh_token=rt1" + credentials, _form);
            Assert.Equal(authorization, _authorization);
            Assert.Equal(new[] { "at2", "rt2", "openid api", "sts.example", "app" }, new[] { token.Value, token.RefreshToken, token.Scope, token.Authority, token.ClientId });
            Assert.InRange(token.ExpiresOn.Value, DateTimeOffset.UtcNow.AddMinutes(59), DateTimeOffset.UtcNow.AddMinutes(61));
        }

        [Theory]
        [InlineData(400, "{\"error\":\"invalid_grant\",\"error_description\":\"Refresh token expired\"}", typeof(InvalidGrantException), "Refresh token expired")]
        [InlineData(400, "", typeof(InvalidRequestException), "Invalid Request")]
        [InlineData(503, "", typeof(TemporaryUnavailableException), "Temporary Unavailable")]
        [InlineData(400, "{\"error\":\"slow_down\"}", typeof(AuthorizationClientException), "Unexpected Error: slow_down")]
        public async Task TokenErrorsBecomeTheirExceptions(int status, string json, Type exceptionType, string message)
        {
            var client = CreateClient(Serve(status, json), ClientAuthenticationMethod.Parameters);

            var error = await Assert.ThrowsAsync(exceptionType, () => client.RefreshTokenAsync("rt1"));

            Assert.Equal(message, error.Message);
        }

        // The browser step can't run here: this invoker stands where the WebView2 window would and
        // comes back on the redirect URI with a code.
        private sealed class CallbackInvoker : IMessageInvokerFactory, IMessageInvoker
        {
            public IRequestMessage Request { get; private set; }

            public IMessageInvoker Create(IIdentityModelConfiguration configuration) => this;

            public IResponseMessage Invoke(IRequestMessage request) => Invoke(request, null);

            public IResponseMessage Invoke(IRequestMessage request, Uri targetUri)
            {
                Request = request;
                return new ResponseMessage(new Uri(targetUri, "?code=c1"));
            }

            public Task<IResponseMessage> InvokeAsync(IRequestMessage request, CancellationToken cancellationToken = default) => Task.FromResult(Invoke(request));

            public Task<IResponseMessage> InvokeAsync(IRequestMessage request, Uri targetUri, CancellationToken cancellationToken = default) => Task.FromResult(Invoke(request, targetUri));
        }

        [Fact]
        public void AuthorizeSendsTheCodeRequestWithProofKeyAndReturnsTheCallbackCode()
        {
            var browser = new CallbackInvoker();
            var configuration = new IdentityModelConfiguration(new Uri("https://sts.example"), "Test", ClientAuthenticationMethod.Parameters, new Uri("pmoidc://callback/"),
                new Uri("https://sts.example/connect/authorize"), null, null, null, null, null, null, new string[0], new string[0], new string[0], new string[0], new string[0], new string[0]);
            var handler = new AddCodeChallengeHandler(new ProofKeyForCodeExchangeProvider(new ProofKeyForCodeExchangeFactory()));
            handler.SetNextHandler(new AuthorizationCodeHandler(browser)).SetNextHandler(new ValidateStateHandler());
            var client = new AuthorizationClient(handler, configuration, new AuthorizationClientOptions { ClientId = "app" });

            Assert.Equal("c1", client.Authorize("openid api"));

            var query = browser.Request.Query.Parameters;
            Assert.Equal("code openid api app pmoidc://callback/ S256", string.Join(" ", new[] { "response_type", "scope", "client_id", "redirect_uri", "code_challenge_method" }.Select(k => query[k].Single())));
            Assert.Equal(43, query["code_challenge"].Single().Length);
            Assert.True(query.ContainsKey("nonce"));
        }

        [Fact]
        public void ACallbackThatRepeatsAParameterKeepsItsValuesInOrder()
        {
            var callback = new ResponseMessage(new Uri("pmoidc://callback/?code=c1&scope=openid&scope=api"));

            Assert.Equal(new[] { "openid", "api" }, callback.Query.Parameters["scope"]);
        }

        [Fact]
        public void LoginKeysATokenWhoseAnswerLeavesScopeOutByTheAskedScope()
        {
            var configuration = new IdentityModelConfiguration(new Uri("https://sts.example"), "Test", ClientAuthenticationMethod.Parameters, new Uri("pmoidc://callback/"),
                new Uri("https://sts.example/connect/authorize"), new Uri(Serve(200, "{\"access_token\":\"at1\",\"expires_in\":3600}"), "connect/token"), null, null, null, null, null, new string[0], new string[0], new string[0], new string[0], new string[0], new string[0]);
            var handler = new AuthorizationCodeHandler(new CallbackInvoker());
            handler.SetNextHandler(new ValidateStateHandler()).SetNextHandler(new AuthorizationCodeTokenHandler(new HttpClientMessageInvokerFactory()));
            var client = new AuthorizationClient(handler, configuration, new AuthorizationClientOptions { ClientId = "app", DefaultScope = "openid multi-tenant.Portal.api" });

            var token = client.Login("openid 12345.Crm.api");

            Assert.StartsWith("grant_type=authorization_code&", _form);
            Assert.Equal(("at1", "openid 12345.Crm.api"), (token.Value, token.Scope));
        }

        [Fact]
        public async Task IntrospectionReadsActiveAndOnlyTheSupportedClaims()
        {
            var client = CreateClient(Serve(200, "{\"active\":true,\"sub\":\"u1\",\"secret\":\"x\"}"), ClientAuthenticationMethod.Parameters);

            var introspection = await client.IntrospectTokenAsync("at1");

            Assert.Equal("token=at1&client_id=app&client_secret=s%26cret", _form);
            Assert.True(introspection.Active);
            Assert.Equal(new[] { "sub=u1" }, introspection.Claims.Select(c => c.Type + "=" + c.Value));
        }

        [Fact]
        public void IdTokenClaimsMakeThePrincipal()
        {
            var idToken = new JwtSecurityTokenHandler().WriteToken(new JwtSecurityToken(claims: new[] { new Claim("name", "Jan"), new Claim("role", "admin") }));

            var principal = new AccessToken { IdToken = idToken }.ToClaimsPrincipal();

            Assert.Equal("Jan", principal.Identity.Name);
            Assert.True(principal.IsInRole("admin"));
        }

        [Fact]
        public void TokenExpiresAtItsExpiresOnCountedFromTheReplyDate()
        {
            var reply = new ResponseMessage("https://sts.example/connect/token")
                .SetHeader("Date", "Tue, 01 Jan 2030 12:00:00 GMT")
                .SetProperty("expires_in", "3600");
            var soon = new Token { ExpiresOn = DateTimeOffset.Now.AddMinutes(3) };

            Assert.Equal(new DateTimeOffset(2030, 1, 1, 13, 0, 0, TimeSpan.Zero), reply.GetAccessTokenExpiresOn());
            Assert.Null(new ResponseMessage("https://sts.example/").SetProperty("expires_in", "0").GetAccessTokenExpiresOn());
            Assert.False(new Token().IsExpired());
            Assert.False(soon.IsExpired());
            Assert.True(soon.ExpiresWithin(TimeSpan.FromMinutes(5)));
            Assert.False(soon.ExpiresWithin(TimeSpan.FromMinutes(1)));
            Assert.True(new Token { ExpiresOn = DateTimeOffset.Now.AddSeconds(-1) }.IsExpired());
        }
    }
}
