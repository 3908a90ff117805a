/*
 * Decorates an authorization client so that logins and logouts also update local storage. A
 * successful asynchronous login stores the token under the issuer authority and client id. Ending
 * a session removes that token and the issuer's cookies. Other members are not overridden here.
 */
using BRANODEX.IdentityModel.Storage;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {
    public class CachedAuthorizationClient : AuthorizationClientDecorator {
        private readonly IIdentityModelConfiguration _configuration;
        private readonly AuthorizationClientOptions _options;
        private readonly IAccessTokenRepository _accessTokenRepository;
        private readonly ICookieRepository _cookieRepository;

        public CachedAuthorizationClient(IAuthorizationClient client,
                                         IIdentityModelConfiguration configuration,
                                         AuthorizationClientOptions options,
                                         IAccessTokenRepository accessTokenRepository,
                                         ICookieRepository cookieRepository) : base(client) {
            _configuration = configuration ?? throw new ArgumentNullException(nameof(configuration));
            _options = options ?? throw new ArgumentNullException(nameof(options));
            _accessTokenRepository = accessTokenRepository ?? throw new ArgumentNullException(nameof(accessTokenRepository));
            _cookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
        }

        /// <summary>
        /// A null token, which the code exchange returns on a failed response, is not stored.
        /// </summary>
        public override async Task<IAccessToken> LoginAsync(String scope, CancellationToken cancellationToken = default(CancellationToken)) {
            IAccessToken accessToken = await base.LoginAsync(scope, cancellationToken);
            if(accessToken != null) {
                _accessTokenRepository.Add(accessToken, _configuration.Issuer.Authority, _options.ClientId);
            }

            return accessToken;
        }

        /// <summary>
        /// The token is removed before the end-session request and the cookies after it, so if
        /// base.EndSession throws, the token is already gone while the cookies remain.
        /// </summary>
        public override void EndSession(String idToken) {
            _accessTokenRepository.Remove(_configuration.Issuer.Authority, _options.ClientId);

            base.EndSession(idToken);

            _cookieRepository.Remove(_configuration.Issuer.Authority);
        }
    }
}
