using System;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {
    /// <summary>
    /// The blocking calls, and the helpers that turn a reply into a token, an introspection or user
    /// information. The blocking calls run the chain on the caller's thread, as the browser steps need.
    /// </summary>
    public sealed partial class AuthorizationClient {
        public String Authorize(String scope) {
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

            if(!String.IsNullOrEmpty(scope)) {
                request.Query.Parameters.Remove("scope");
                request.SetScope(scope);
            }

            _scope = scope;
            IResponseMessage response = Send(request);

            return response?.GetAuthorizationCode();
        }

        public IIntrospection IntrospectToken(String accessToken) {
            if(_configuration.IntrospectionEndpoint == null) {
                throw new InvalidOperationException("Introspection Endpoint Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.IntrospectionEndpoint)
                                        .SetPostMethod()
                                        .SetToken<IRequestMessage>(accessToken)
                                        .SetClientCredentials(_configuration, _options);

            IResponseMessage response = Send(request);

            return response == null ? null : IntrospectionDeserializationMethod(response);
        }

        public void RevokeToken(String accessToken) {
            if(_configuration.RevocationEndpoint == null) {
                throw new InvalidOperationException("Revocation Endpoint Not Configured");
            }

            if(_configuration.AuthorizationHeaderMethod == AuthorizationHeaderMethod.RevocationOfAccessTokensEndpoint) {
                RequestMessage request = new RequestMessage(_configuration.RevocationEndpoint);
                request.SetBearerTokenAuthorization(accessToken);

                Send(request);
            } else {
                IRequestMessage request = new RequestMessage(_configuration.RevocationEndpoint)
                                                .SetPostMethod()
                                                .SetToken<IRequestMessage>(accessToken)
                                                .SetClientCredentials(_configuration, _options);

                Send(request);
            }
        }

        public IUserInformation GetUserInformation(String accessToken) {
            if(_configuration.UserInformationEndpoint == null) {
                throw new InvalidOperationException("User Information Endpoint Not Configured");
            }

            IRequestMessage request = new RequestMessage(_configuration.UserInformationEndpoint)
                                        .SetPostMethod()
                                        .SetToken<IRequestMessage>(accessToken)
                                        .SetClientCredentials(_configuration, _options);

            IResponseMessage response = Send(request);

            return response == null ? null : UserInformationDeserializationMethod(response);
        }

        /// <summary>
        /// The token is keyed by this client's issuer and client id; a reply without a scope keeps
        /// the scope that was asked for, or the default scope when none was.
        /// </summary>
        private IAccessToken GetAccessToken(IResponseMessage response, String scope = null) {
            return new AccessToken {
                Authority = _configuration.Issuer.Authority,
                ClientId = _options.ClientId,
                Scope = response.HasScope() ? response.GetScope().ToString() : String.IsNullOrEmpty(scope) ? _options.DefaultScope : scope,
                Value = response.GetAccessToken(),
                ExpiresOn = response.GetAccessTokenExpiresOn(),
                RefreshToken = response.GetRefreshToken(),
                IdToken = response.GetIdToken()
            };
        }

        private static async Task<TResult> GetResponseAsync<TResult>(Task<IResponseMessage> responseTask, Func<IResponseMessage, TResult> deserializationMethod)
            where TResult : class {
            IResponseMessage response = await responseTask;

            return response == null ? null : deserializationMethod(response);
        }

        private IIntrospection IntrospectionDeserializationMethod(IResponseMessage response) {
            return new Introspection(response.GetProperty<Boolean>("active"), new ClaimReader(_configuration).Read(response));
        }

        private IUserInformation UserInformationDeserializationMethod(IResponseMessage response) {
            return new UserInformation(new ClaimReader(_configuration).Read(response));
        }
    }
}
