using System;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;
using BRANODEX.Online.DigiRecord;

namespace BRANODEX.Online
{
    /// <summary>
    /// The authorization client the online client factories sign in with: Login gives the stored token of the
    /// asked scope through that scope's AuthorizationAccessor, refreshed when expired, and signs in (storing the
    /// token) only when none is stored.
    /// </summary>
    internal class StoredTokenAuthorizationClient : AuthorizationClientDecorator
    {
        private readonly IAuthorizationClient _client;
        private readonly IAccessTokenRepository _accessTokenRepository;
        private readonly ICookieRepository _cookieRepository;
        private readonly string _authority;
        private readonly string _clientId;

        public StoredTokenAuthorizationClient(IAuthorizationClient client,
            IAccessTokenRepository accessTokenRepository,
            ICookieRepository cookieRepository,
            string authority,
            string clientId) : base(client)
        {
            _client = client;
            _accessTokenRepository = accessTokenRepository ?? throw new ArgumentNullException(nameof(accessTokenRepository));
            _cookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
            _authority = authority;
            _clientId = clientId;
        }

        public override IAccessToken Login(string scope)
        {
            var options = new AuthorizationAccessorOptions { Authority = _authority, ClientId = _clientId, Scope = scope };
            return new AuthorizationAccessor(_client, _accessTokenRepository, _cookieRepository, options).GetAccessToken();
        }
    }
}
