/*
 * Builds OAuth and OpenID Connect requests for authorization, code and refresh-token exchange,
 * introspection, revocation, user information and end-session, and passes each one to a single
 * message handler chain. Send and SendAsync wrap the request, the configuration and the options in
 * a new Context, let the handlers set a response, and return whatever they set. Each operation
 * first checks that the endpoint it needs is configured, and throws InvalidOperationException when
 * it is not. The authorization and token operations also require a client id. The one mutable
 * field, _scope, links AuthorizeAsync to the code exchange that follows it on the same client.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {
    public sealed partial class AuthorizationClient : IAuthorizationClient {
        /// <summary>
        /// Handler chain that receives every request; one instance serves all calls on this client.
        /// </summary>
        private readonly IMessageHandler _messageHandler;
        private readonly IIdentityModelConfiguration _configuration;
        private readonly AuthorizationClientOptions _options;
        /// <summary>
        /// The scope the last authorization request asked for; a code token whose answer leaves
        /// scope out is stored under it.
        /// </summary>
        private String _scope;

        /// <summary>
        /// All three dependencies are required, and a null one throws ArgumentNullException before
        /// any field is assigned.
        /// </summary>
        public AuthorizationClient(IMessageHandler messageHandler,
                                   IIdentityModelConfiguration configuration,
                                   AuthorizationClientOptions options) {
            _ = messageHandler ?? throw new ArgumentNullException(nameof(messageHandler));
            _ = configuration ?? throw new ArgumentNullException(nameof(configuration));
            _ = options ?? throw new ArgumentNullException(nameof(options));

            _messageHandler = messageHandler;
            _configuration = configuration;
            _options = options;
        }

        /// <summary>
        /// The handlers fill context.Response in place, so this returns whatever response they left
        /// there. The callers below test it for null before use.
        /// </summary>
        public IResponseMessage Send(IRequestMessage request) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            IContext context = new Context(request, _configuration, _options);
            _messageHandler.Handle(context);

            return context.Response;
        }

        /// <summary>
        /// Asynchronous counterpart of Send. The cancellation token goes to the handler chain, and
        /// the response is read from the context only after the chain completes.
        /// </summary>
        public async Task<IResponseMessage> SendAsync(IRequestMessage request, CancellationToken cancellationToken = default(CancellationToken)) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            IContext context = new Context(request, _configuration, _options);
            await _messageHandler.HandleAsync(context, cancellationToken);

            return context.Response;
        }

        /// <summary>
        /// Requests an authorization code. It checks the authorization endpoint, the client id and
        /// the redirect URI, then builds a GET with the code response type, the openid scope, the
        /// client id, a nonce and the redirect URI. It returns the code read from the response.
        /// Because the method is async, a failed check surfaces as a faulted task rather than a
        /// direct throw.
        /// </summary>
        public async Task<String> AuthorizeAsync(String scope, CancellationToken cancellationToken = default(CancellationToken)) {
            if(_configuration.AuthorizationEndpoint == null) {
                throw new InvalidOperationException("Authorization Endpoint Not Configured");
            }

            if(String.IsNullOrEmpty(_options.ClientId)) {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            if(_configuration.RedirectUri == null) {
                throw new InvalidOperationException("Redirect Uri Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.AuthorizationEndpoint)
                                                        .SetGetMethod()
                                                        .SetAuthorizationCodeResponseType()
                                                        .SetOpenidIdScope()
                                                        .SetClientId(_options.ClientId)
                                                        .SetNonce()
                                                        .SetRedirectUri(_configuration.RedirectUri);

            // Null or empty scope sends only the openid scope set above; a given scope replaces it.
            if(!String.IsNullOrEmpty(scope)) {
                // Drops the openid scope set above, so a caller who still wants openid must
                // include it in the scope, for example "openid profile".
                request.Query.Parameters.Remove("scope");
                request.SetScope(scope);
            }

            // Recorded before sending, so it is kept even when no code comes back; a null or empty
            // scope is stored as given.
            _scope = scope;
            IResponseMessage response = await SendAsync(request, cancellationToken);

            // A null response yields a null code instead of an exception, and LoginAsync then
            // passes that code on to the exchange.
            return response?.GetAuthorizationCode();
        }

        /// <summary>
        /// Exchanges a code for tokens. It validates the code, the token endpoint, the client id
        /// and the redirect URI, then POSTs the authorization code grant with client credentials,
        /// the redirect URI and the code. The token is built with the scope stored by the latest
        /// authorization on this client. An empty code throws ArgumentNullException, just as a null
        /// one does.
        /// </summary>
        public IAccessToken GetAuthorizationCodeToken(String authorizationCode) {
            if(String.IsNullOrEmpty(authorizationCode)){
                throw new ArgumentNullException(nameof(authorizationCode));
            }

            if(_configuration.TokenEndpoint == null) {
                throw new InvalidOperationException("Token Endpoint Not Configured");
            }

            if(String.IsNullOrEmpty(_options.ClientId)) {
                throw new InvalidOperationException("Client Id Not Configured");
            }

            if(_configuration.RedirectUri == null) {
                throw new InvalidOperationException("Redirect Uri Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.TokenEndpoint)
                                        .SetPostMethod()
                                        .SetAuthorizationCodeGrantType()
                                        .SetClientCredentials(_configuration, _options)
                                        .SetRedirectUri(_configuration.RedirectUri)
                                        .SetAuthorizationCode(authorizationCode);

            IResponseMessage response = Send(request);
            // A missing response, or one without an access token, gives null rather than an
            // exception, so callers must test the result.
            if(response == null || !response.HasAccessToken()) {
                return null;
            }

            // _scope holds whatever the last authorization on this client stored, or null if none
            // did.
            return GetAccessToken(response, _scope);
        }

        /// <summary>
        /// Asynchronous twin of GetAuthorizationCodeToken, with the same checks and request; here
        /// the checks fault the returned task instead of throwing directly.
        /// </summary>
        public async Task<IAccessToken> GetAuthorizationCodeTokenAsync(String authorizationCode,
                                                                             CancellationToken cancellationToken = default(CancellationToken)) {

            if(String.IsNullOrEmpty(authorizationCode)){
                throw new ArgumentNullException(nameof(authorizationCode));
            }

            if(_configuration.TokenEndpoint == null) {
                throw new InvalidOperationException("Token Endpoint Not Configured");
            }

            if(String.IsNullOrEmpty(_options.ClientId)) {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            if(_configuration.RedirectUri == null) {
                throw new InvalidOperationException("Redirect Uri Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.TokenEndpoint)
                                        .SetPostMethod()
                                        .SetAuthorizationCodeGrantType()
                                        .SetClientCredentials(_configuration, _options)
                                        .SetRedirectUri(_configuration.RedirectUri)
                                        .SetAuthorizationCode(authorizationCode);
            IResponseMessage response = await SendAsync(request, cancellationToken);
            if(response == null || !response.HasAccessToken()) {
                return null;
            }

            return GetAccessToken(response, _scope);
        }

        /// <summary>
        /// Runs the authorization and then the code exchange; if the code returned is null or
        /// empty, the exchange throws ArgumentNullException.
        /// </summary>
        public IAccessToken Login(String scope) {
            String authorizationCode = Authorize(scope);

            return GetAuthorizationCodeToken(authorizationCode);
        }

        /// <summary>
        /// Same sequence, run asynchronously. A null code from AuthorizeAsync, such as when no
        /// response was set, makes the second step throw ArgumentNullException inside the returned
        /// task.
        /// </summary>
        public async Task<IAccessToken> LoginAsync(String scope, CancellationToken cancellationToken = default(CancellationToken)) {
            String authorizationCode = await AuthorizeAsync(scope, cancellationToken);

            return await GetAuthorizationCodeTokenAsync(authorizationCode, cancellationToken);
        }

        /// <summary>
        /// POSTs the token with client credentials to the introspection endpoint. The send task
        /// then goes to GetResponseAsync with IntrospectionDeserializationMethod to build the
        /// IIntrospection. The token itself is not checked here; only the endpoint must be
        /// configured.
        /// </summary>
        public async Task<IIntrospection> IntrospectTokenAsync(String accessToken, CancellationToken cancellationToken = default(CancellationToken)) {
            if(_configuration.IntrospectionEndpoint == null) {
                throw new InvalidOperationException("Introspection Endpoint Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.IntrospectionEndpoint)
                                        .SetPostMethod()
                                        .SetToken<IRequestMessage>(accessToken)
                                        .SetClientCredentials(_configuration, _options);

            return await GetResponseAsync(SendAsync(request, cancellationToken), IntrospectionDeserializationMethod);
        }

        /// <summary>
        /// Trades a refresh token for new tokens; unlike the code exchange, it needs no redirect
        /// URI. Null or empty input throws ArgumentNullException, and a response without an access
        /// token yields null.
        /// </summary>
        public IAccessToken RefreshToken(String refreshToken) {
            if(String.IsNullOrEmpty(refreshToken)){
                throw new ArgumentNullException(nameof(refreshToken));
            }

            if(_configuration.TokenEndpoint == null) {
                throw new InvalidOperationException("Token Endpoint Not Configured");
            }

            if(String.IsNullOrEmpty(_options.ClientId)) {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            IRequestMessage request = new RequestMessage(_configuration.TokenEndpoint)
                                            .SetPostMethod()
                                            .SetRefreshTokenGrantType()
                                            .SetRefreshToken(refreshToken)
                                            .SetClientCredentials(_configuration, _options);

            IResponseMessage response = Send(request);
            if(response == null || !response.HasAccessToken()) {
                return null;
            }

            // No scope is passed here, unlike the code exchange, so _scope plays no part in a
            // refresh.
            return GetAccessToken(response);
        }

        public async Task<IAccessToken> RefreshTokenAsync(String refreshToken, CancellationToken cancellationToken = default(CancellationToken)) {
            if(String.IsNullOrEmpty(refreshToken)){
                throw new ArgumentNullException(nameof(refreshToken));
            }

            if(_configuration.TokenEndpoint == null) {
                throw new InvalidOperationException("Token Endpoint Not Configured");
            }

            if(String.IsNullOrEmpty(_options.ClientId)) {
                throw new InvalidOperationException("Client Id Not Defined");
            }

            IRequestMessage request = new RequestMessage(_configuration.TokenEndpoint)
                                            .SetPostMethod()
                                            .SetRefreshTokenGrantType()
                                            .SetRefreshToken(refreshToken)
                                            .SetClientCredentials(_configuration, _options);

            IResponseMessage response = await SendAsync(request, cancellationToken);
            if(response == null || !response.HasAccessToken()) {
                return null;
            }

            return GetAccessToken(response);
        }

        /// <summary>
        /// Revokes a token using one of two request forms, chosen by the configured
        /// AuthorizationHeaderMethod. The response is not returned to the caller.
        /// </summary>
        public async Task RevokeTokenAsync(String accessToken, CancellationToken cancellationToken = default(CancellationToken)) {

            if(_configuration.RevocationEndpoint == null) {
                throw new InvalidOperationException("Revocation Endpoint Not Configured");
            }

            // In this mode the token travels as a bearer authorization header and no client
            // credentials are added. Otherwise it is POSTed as a token parameter along with client
            // credentials.
            if(_configuration.AuthorizationHeaderMethod == AuthorizationHeaderMethod.RevocationOfAccessTokensEndpoint) {
                RequestMessage request = new RequestMessage(_configuration.RevocationEndpoint);
                request.SetBearerTokenAuthorization(accessToken);

                await SendAsync(request, cancellationToken);
            } else {
                IRequestMessage request = new RequestMessage(_configuration.RevocationEndpoint)
                                                .SetPostMethod()
                                                .SetToken<IRequestMessage>(accessToken)
                                                .SetClientCredentials(_configuration, _options);

                await SendAsync(request, cancellationToken);
            }
        }

        /// <summary>
        /// The hint is added only for a non-empty token, because SetIdTokenHint throws
        /// ArgumentNullException on null or empty input. The response from the handler chain is
        /// discarded.
        /// </summary>
        public void EndSession(String idToken) {

            if(_configuration.EndSessionEndpoint == null) {
                throw new InvalidOperationException("End Session Endpoint Not Configured");
            }

            RequestMessage request = new RequestMessage(_configuration.EndSessionEndpoint);
            if(!String.IsNullOrEmpty(idToken)) {
                request.SetIdTokenHint(idToken);
            }

            Send(request);
        }

        /// <summary>
        /// This method is not async: the endpoint check throws straight to the caller, and the task
        /// from SendAsync is returned without awaiting, so handler failures arrive through that
        /// task.
        /// </summary>
        public Task EndSessionAsync(String idToken, CancellationToken cancellationToken = default(CancellationToken)) {
            if(_configuration.EndSessionEndpoint == null) {
                throw new InvalidOperationException("End Session Endpoint Not Configured");
            }

            RequestMessage request = new RequestMessage(_configuration.EndSessionEndpoint);
            if(!String.IsNullOrEmpty(idToken)) {
                request.SetIdTokenHint(idToken);
            }

            return SendAsync(request, cancellationToken);
        }

        /// <summary>
        /// Same POST shape as introspection, sent to the user information endpoint and deserialized
        /// with UserInformationDeserializationMethod.
        /// </summary>
        public async Task<IUserInformation> GetUserInformationAsync(String accessToken, CancellationToken cancellationToken = default(CancellationToken)) {
            if(_configuration.UserInformationEndpoint == null) {
                throw new InvalidOperationException("User Information Endpoint Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.UserInformationEndpoint)
                                        .SetPostMethod()
                                        .SetToken<IRequestMessage>(accessToken)
                                        .SetClientCredentials(_configuration, _options);

            return await GetResponseAsync(SendAsync(request, cancellationToken), UserInformationDeserializationMethod);
        }
    }
}
