/*
 * Returns one of two fixed OAuth configurations for the Multivers API, chosen by the environment
 * name. The value "test", in any letter case, selects the sandbox host; every other value selects
 * the production host. The two configurations use the same scope, response type, response mode,
 * grant type, subject type and claim lists, the same redirect URI, and client-secret-post client
 * authentication. They differ only in issuer, display name and the authorize and token endpoints.
 * The introspection, user information, end-session and revocation endpoints, and the post-logout
 * redirect, are null in both. Each call to GetConfiguration builds a new configuration object.
 */
using BRANODEX.IdentityModel;
using System;
using System.Collections.Generic;
using System.Globalization;

namespace BRANODEX.Connect.Multivers
{
    internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        /// <summary>
        /// The third scope is the same string that MultiversConnectorFactory uses as DefaultScope.
        /// The "offline_access" scope is the standard OpenID Connect request for a refresh token.
        /// </summary>
        private readonly IEnumerable<String> _scopes = new[] { "email", "profile", "http://UNIT4.Multivers.API/Web/WebApi/*", "offline_access" };
        private readonly IEnumerable<String> _responseTypes = new[] { "code", "token", "code token" };
        private readonly IEnumerable<String> _responseModes = new[] { "form_post", "query", "fragment" };
        /// <summary>
        /// Only the authorization code and refresh token grants are listed, which matches the token
        /// and refresh handlers built by MessageHandlerFactory.
        /// </summary>
        private readonly IEnumerable<String> _grantTypes = new[] { "authorization_code", "refresh_token" };
        private readonly IEnumerable<String> _subjectTypes = new[] { "public" };
        private readonly IEnumerable<String> _claims = new[] { "sub", "email", "email_verified", "name", "family_name", "given_name", "middle_name", "nickname", "preferred_username", "profile", "picture", "website", "gender", "birthdate", "zoneinfo", "locale", "updated_at" };

        /// <summary>
        /// Null or empty values throw. Any other value that is not "test", including a misspelled
        /// one, selects the production configuration.
        /// </summary>
        public IdentityModelConfigurationProvider(String environment)
        {
            if (String.IsNullOrEmpty(environment)) throw new ArgumentNullException(nameof(environment));

            Environment = environment;
        }

        protected String Environment { get; }

        public IIdentityModelConfiguration GetConfiguration()
        {
            IIdentityModelConfiguration configuration;

            // Comparison uses invariant lowercase, so "Test" and "TEST" both select the sandbox,
            // and "Production" goes to the else branch.
            if (Environment.ToLower(CultureInfo.InvariantCulture) == "test")
            {
                // Sandbox: the issuer, authorize and token endpoints are all on the sandbox host,
                // under the same v23 path as production.
                configuration = new IdentityModelConfiguration
                (
                    issuer: new Uri("https://sandbox-api.multivers.nl/"),
                    name: "SANDBOX - Multivers en Boekhoud Gemak",
                    clientAuthenticationMethod: ClientAuthenticationMethod.ClientSecretPost,
                    redirectUri: new Uri("https://authorization.example/Login.aspx"),
                    authorizationEndpoint: new Uri("https://sandbox-api.multivers.nl/v23/OAuth/Authorize"),
                    tokenEndpoint: new Uri("https://sandbox-api.multivers.nl/v23/OAuth/Token"),
                    introspectionEndpoint: null,
                    userInformationEndpoint: null,
                    endSessionEndpoint: null,
                    revocationEndpoint: null,
                    postLogoutRedirectUri: null,
                    supportedScopes: _scopes,
                    supportedResponseTypes: _responseTypes,
                    supportedResponseModes: _responseModes,
                    supportedGrantTypes: _grantTypes,
                    supportedSubjectTypes: _subjectTypes,
                    supportedClaims: _claims,
                    authorizationHeaderMethod: AuthorizationHeaderMethod.HttpRequestMessage,
                    basicAuthenticationMethod: BasicAuthenticationMethod.Basic
                );
            }
            else
            {
                // Production: identical to the sandbox block except for the host and the display
                // name. Any change to one block has to be repeated in the other.
                configuration = new IdentityModelConfiguration
                (
                    issuer: new Uri("https://api.multivers.nl/"),
                    name: "Multivers en Boekhoud Gemak",
                    clientAuthenticationMethod: ClientAuthenticationMethod.ClientSecretPost,
                    redirectUri: new Uri("https://authorization.example/Login.aspx"),
                    authorizationEndpoint: new Uri("https://api.multivers.nl/v23/OAuth/Authorize"),
                    tokenEndpoint: new Uri("https://api.multivers.nl/v23/OAuth/Token"),
                    introspectionEndpoint: null,
                    userInformationEndpoint: null,
                    endSessionEndpoint: null,
                    revocationEndpoint: null,
                    postLogoutRedirectUri: null,
                    supportedScopes: _scopes,
                    supportedResponseTypes: _responseTypes,
                    supportedResponseModes: _responseModes,
                    supportedGrantTypes: _grantTypes,
                    supportedSubjectTypes: _subjectTypes,
                    supportedClaims: _claims,
                    authorizationHeaderMethod: AuthorizationHeaderMethod.HttpRequestMessage,
                    basicAuthenticationMethod: BasicAuthenticationMethod.Basic
                );
            }

            // A new object on every call; the factory caches the first one it gets.
            return configuration;
        }
    }
}
