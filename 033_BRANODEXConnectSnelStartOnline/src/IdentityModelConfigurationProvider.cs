/*
 * Describes the SnelStart authentication server to the identity model library. Only the issuer and
 * the token endpoint are set, client authentication is off, and "clientkey" is the only supported
 * grant type. SnelStartAuthorizationClient reads the token endpoint and the issuer authority from
 * a configuration of this kind. Each call builds a new configuration object, but the lists of
 * supported values are shared readonly arrays.
 */
using System;
using System.Collections.Generic;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        /// <summary>
        /// The empty lists mean that no scopes or response types are advertised as supported.
        /// </summary>
        private readonly IEnumerable<string> _scopes = Array.Empty<string>();
        private readonly IEnumerable<string> _responseTypes = Array.Empty<string>();
        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
        private readonly IEnumerable<string> _grantTypes = new[] { "clientkey" };
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
        private readonly IEnumerable<string> _claims = new[] { "sub", "name", "email" };

        /// <summary>
        /// The authorization, user information, end session, introspection and revocation endpoints
        /// and both redirect addresses are null, so no flow that needs them has anything to call.
        /// </summary>
        public IIdentityModelConfiguration GetConfiguration() => new IdentityModelConfiguration(
                                        issuer: new Uri("https://auth.snelstart.nl"),
                                        name: "SnelStart Online",
                                        clientAuthenticationMethod: ClientAuthenticationMethod.None,
                                        authorizationEndpoint: null,
                                        tokenEndpoint: new Uri("https://auth.snelstart.nl/b2b/token"),
                                        userInformationEndpoint: null,
                                        endSessionEndpoint: null,
                                        redirectUri: null,
                                        introspectionEndpoint: null,
                                        revocationEndpoint: null,
                                        postLogoutRedirectUri: null,
                                        supportedScopes: _scopes,
                                        supportedResponseTypes: _responseTypes,
                                        supportedResponseModes: _responseModes,
                                        supportedGrantTypes: _grantTypes,
                                        supportedSubjectTypes: _subjectTypes,
                                        supportedClaims: _claims,
                                        authorizationHeaderMethod: AuthorizationHeaderMethod.DefaultToQuery,
                                        basicAuthenticationMethod: BasicAuthenticationMethod.UTF8);
    }
}
