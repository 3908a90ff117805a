/*
 * Decorates an authorization client so that authorizing builds an authorization-code request
 * against the configured endpoint and returns the code from the response, or null if none came
 * back. Authorize and AuthorizeAsync follow the same steps. They default the scope, check the
 * endpoint, client id and redirect URI, add headers and query parameters, then set the redirect,
 * state and nonce. Finally they send through the inherited Send or SendAsync.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Visma
{
    internal class VismaAuthorizationClient : AuthorizationClientDecorator
    {
        private readonly IIdentityModelConfiguration _configuration;
        private readonly AuthorizationClientOptions _options;

        public VismaAuthorizationClient(IAuthorizationClient client, IIdentityModelConfiguration configuration, AuthorizationClientOptions options) : base(client)
        {
            _configuration = configuration ?? throw new ArgumentNullException(nameof(configuration));
            _options = options ?? throw new ArgumentNullException(nameof(options));
        }

        /// <summary>
        /// A null scope falls back to the default scope. An empty string is kept, then skipped at
        /// the SetScope check below, so no scope parameter is sent.
        /// </summary>
        public override string Authorize(string scope)
        {
            if (scope == null)
            {
                scope = _options.DefaultScope;
            }

            // These checks run in this order and throw InvalidOperationException before any
            // request is built, so only the first missing setting is reported.
            if (_configuration.AuthorizationEndpoint == null)
            {
                throw new InvalidOperationException("Authorization Endpoint Not Configured");
            }

            if (string.IsNullOrEmpty(_options.ClientId))
            {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            if (_configuration.RedirectUri == null)
            {
                throw new InvalidOperationException("Redirect Uri Not Configured");
            }

            // The Accept-Language value ranks nl-NL first, then nl at 0.9, en-US at 0.8, en at 0.7
            // and any other language at 0.5.
            IRequestMessage requestMessage = new RequestMessage(_configuration.AuthorizationEndpoint)
                .SetHeader("Accept-Language", "nl-NL, nl;q=0.9, en-US;q=0.8, en;q=0.7, *;q=0.5")
                .SetAuthorizationCodeResponseType()
                .SetAuthorizeClientCredentials(_configuration, _options)
                .SetQueryParameter("prompt", "login select_account")
                .SetQueryParameter("acr_values", "service:00000000-0000-0000-0000-000000000000 forceselectcompany:true");

            if (!string.IsNullOrEmpty(scope))
            {
                requestMessage.SetScope(scope);
            }

            requestMessage
                .SetRedirectUri(_configuration.RedirectUri)
                .SetState()
                .SetNonce();

            IResponseMessage responseMessage = Send(requestMessage);

            // A response that carries no authorization code yields null here rather than an
            // exception, so callers must check the result.
            if (responseMessage.HasAuthorizationCode())
            {
                return responseMessage.GetAuthorizationCode();
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Mirrors Authorize step for step, but sends with SendAsync and passes the cancellation
        /// token through to it.
        /// </summary>
        public override async Task<string> AuthorizeAsync(string scope, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (scope == null)
            {
                scope = _options.DefaultScope;
            }

            if (_configuration.AuthorizationEndpoint == null)
            {
                throw new InvalidOperationException("Authorization Endpoint Not Configured");
            }

            if (string.IsNullOrEmpty(_options.ClientId))
            {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            if (_configuration.RedirectUri == null)
            {
                throw new InvalidOperationException("Redirect Uri Not Configured");
            }

            IRequestMessage requestMessage = new RequestMessage(_configuration.AuthorizationEndpoint)
                .SetHeader("Accept-Language", "nl-NL, nl;q=0.9, en-US;q=0.8, en;q=0.7, *;q=0.5")
                .SetAuthorizationCodeResponseType()
                .SetAuthorizeClientCredentials(_configuration, _options)
                .SetQueryParameter("prompt", "login+select_account")
                .SetQueryParameter("acr_values", "service:00000000-0000-0000-0000-000000000000+forceselectcompany:true");

            if (!string.IsNullOrEmpty(scope))
            {
                requestMessage.SetScope(scope);
            }

            requestMessage
                .SetRedirectUri(_configuration.RedirectUri)
                .SetState()
                .SetNonce();

            IResponseMessage responseMessage = await SendAsync(requestMessage, cancellationToken);

            if (responseMessage.HasAuthorizationCode())
            {
                return responseMessage.GetAuthorizationCode();
            }
            else
            {
                return null;
            }
        }
    }
}
