using System;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.IO.Pipes;
using Xunit;

namespace BRANODEX.Tests.IdentityModel
{
    // Mono has no message-mode pipes and no WindowsIdentity.User, so the token server can't listen
    // here: the repositories talk to the server's message handler in-process, JSON both ways.
    public class TokenStoreTests
    {
        internal sealed class InProcessPipe : INamedPipeClient
        {
            public NamedPipeServerMessageHandler Server { get; } = CreateServer();

            public string Send(string message) => Server.HandleAsync(message).GetAwaiter().GetResult();

            public Task<string> SendAsync(string message, CancellationToken cancellationToken = default) => Server.HandleAsync(message, cancellationToken);
        }

        // The chain BRANODEX-TokenManager.exe serves.
        private static NamedPipeServerMessageHandler CreateServer()
        {
            var accessTokens = new AccessTokenCollection();
            var cookies = new CookieCollection();
            var handler = new AddOrUpdateAccessTokenHandler(accessTokens);
            handler.SetNextHandler(new GetAccessTokenHandler(accessTokens))
                .SetNextHandler(new CountAccessTokenHandler(accessTokens))
                .SetNextHandler(new RemoveAccessTokenHandler(accessTokens))
                .SetNextHandler(new ClearAccessTokenHandler(accessTokens))
                .SetNextHandler(new AddOrUpdateCookieHandler(cookies))
                .SetNextHandler(new GetCookieHandler(cookies))
                .SetNextHandler(new CountCookieHandler(cookies))
                .SetNextHandler(new RemoveCookieHandler(cookies))
                .SetNextHandler(new ClearCookieHandler(cookies));
            return new NamedPipeServerMessageHandler(handler);
        }

        private static AccessToken Token(string authority, string clientId, string value) =>
            new AccessToken { Authority = authority, ClientId = clientId, Scope = "openid api", Value = value, ExpiresOn = new DateTimeOffset(2030, 1, 1, 0, 0, 0, TimeSpan.Zero) };

        [Fact]
        public void AccessTokensAreAddedUpdatedFoundCountedRemovedAndCleared()
        {
            var repository = new AccessTokenRepository(new InProcessPipe());

            repository.AddOrUpdate(Token("sts", "a", "1")).AddOrUpdate(Token("sts", "b", "2")).AddOrUpdate(Token("other", "a", "3"));
            repository.AddOrUpdate(Token("STS", "A", "1b"));

            Assert.Equal(2, repository.Count("sts"));
            Assert.Equal(1, repository.Count("sts", "a", "api"));
            Assert.Equal("1b", repository.Get("sts", "a", "api").Value);
            Assert.Equal(new DateTimeOffset(2030, 1, 1, 0, 0, 0, TimeSpan.Zero), repository.Get("sts", "a", "openid").ExpiresOn);
            Assert.Null(repository.Get("sts", "a", "admin"));

            repository.Remove("sts", "a");

            Assert.Equal(new[] { "2" }, repository.Get("sts").Select(t => t.Value));
            Assert.Equal(1, repository.Count("other"));

            repository.Clear();

            Assert.Equal(0, repository.Count("sts") + repository.Count("other"));
        }

        [Fact]
        public void CookiesAreKeptPerAuthorityAndName()
        {
            var repository = new CookieRepository(new InProcessPipe());

            repository.AddOrUpdate(new Cookie { Authority = "sts", Name = "a", Value = "1" })
                .AddOrUpdate(new Cookie { Authority = "sts", Name = "b", Value = "2", SameSite = SameSiteKind.Strict })
                .AddOrUpdate(new Cookie { Authority = "sts", Name = "a", Value = "1b" });

            Assert.Equal(2, repository.Count("sts"));
            Assert.Equal(SameSiteKind.Strict, repository.Get("sts", "b").SameSite);
            Assert.Equal("1b", repository.Get("sts", "a").Value);

            repository.Remove("sts", "a");

            Assert.Equal(new[] { "b" }, repository.Get("sts").Select(c => c.Name));

            repository.Clear();

            Assert.Equal(0, repository.Count("sts"));
        }

        [Fact]
        public async Task ServerRefusesMessagesThatAreNoStoreRequests()
        {
            var server = new InProcessPipe().Server;

            await Assert.ThrowsAsync<NotSupportedException>(() => server.HandleAsync("{\"$type\":\"System.Object\"}"));
        }
    }
}
