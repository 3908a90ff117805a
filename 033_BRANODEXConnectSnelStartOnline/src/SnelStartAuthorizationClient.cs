/*
 * Extends a decorated authorization client with the clientkey grant. It posts the client key to
 * the configured token endpoint through Send. The returned token is wrapped with the issuer's
 * authority and the configured client id and default scope.
 */
using System;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class SnelStartAuthorizationClient : AuthorizationClientDecorator
    {
        private readonly IIdentityModelConfiguration _identityModelConfiguration;
        private readonly AuthorizationClientOptions _options;

        public SnelStartAuthorizationClient(
            IAuthorizationClient client,
            IIdentityModelConfiguration identityModelConfiguration,
            AuthorizationClientOptions options) : base(client)
        {
            _identityModelConfiguration = identityModelConfiguration ?? throw new ArgumentNullException(nameof(identityModelConfiguration));
            _options = options ?? throw new ArgumentNullException(nameof(options));
        }

        public IAccessToken GetClientKeyToken(string clientKey)
        {
            if (string.IsNullOrEmpty(clientKey))
            {
                throw new ArgumentNullException(nameof(clientKey));
            }

            if (_identityModelConfiguration.TokenEndpoint == null)
            {
                throw new InvalidOperationException("Token Endpoint Not Configured");
            }

            // GrantTypeExtensions and ClientKeyExtensions supply the grant type and the
            // "clientkey" parameter of this POST request.
            var request = new RequestMessage(_identityModelConfiguration.TokenEndpoint)
                .SetPostMethod()
                .SetClientKeyGrantType()
                .SetClientKey(clientKey);

            var response = Send(request);

            // A null response, or one without an access token, yields null rather than an
            // exception, so callers have to check the result.
            if (response?.HasAccessToken() != true)
            {
                return null;
            }

            return new AccessToken
            {
                Authority = _identityModelConfiguration.Issuer.Authority,
                ClientId = _options.ClientId,
                Scope = _options.DefaultScope,
                Value = response.GetAccessToken()
            };
        }
    }
}
