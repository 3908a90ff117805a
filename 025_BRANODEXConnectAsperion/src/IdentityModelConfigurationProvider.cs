/*
 * Supplies the OpenID Connect settings for Asperion's identity server: issuer, display name,
 * client-secret-basic authentication, a custom-scheme redirect URI, and the authorize, token,
 * introspect, revocation, userinfo and endsession endpoints. It also supplies the supported
 * scopes, response types, response modes, grant types, subject types and claims. The environment
 * string given at construction picks the sandbox host when it equals "test", ignoring case, and
 * the production host otherwise. The two branches differ only in host and display name.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Asperion
{
    internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        // Asperion specifics
        private readonly IEnumerable<string> _scopes = new[] { "openid", "profile", "operations", "administrations", "email", "asperion-api", "offline_access" };
        /// <summary>
        /// These lists are passed unchanged to both the sandbox and the production configuration.
        /// </summary>
        private readonly IEnumerable<string> _responseTypes = new[] { "code", "token", "id_token", "id_token token", "code id_token", "code token", "code id_token token" };
        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
        private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "client_credentials", "refresh_token", "implicit", "password", "urn:ietf:params:oauth:grant-type:device_code" };
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
        private readonly IEnumerable<string> _claims = new[] { "sub", "name", "user_id", "operations", "administrations", "current_administration", "current_administration_name", "email", "dashboard_id", "tenant_catalog", "current_administration_ism", "current_administration_modules", "dashboard_modules", "username", "locale", "administration_rights" };

        /// <summary>
        /// A null or empty environment throws ArgumentNullException. The factory passes
        /// "Production" only when the setting is absent, so a stored empty value still fails here.
        /// </summary>
        public IdentityModelConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }

            Environment = environment;
        }

        protected string Environment { get; }

        public IIdentityModelConfiguration GetConfiguration()
        {
            // "Test" and "TEST" match this check; values such as "testing" or "sandbox" do not and
            // fall through to production.
            if (Environment.ToLower(CultureInfo.InvariantCulture) == "test")
            {
                return new IdentityModelConfiguration(
                    new Uri("https://identity-sandbox.asperion.nl"),
                    "Asperion - Test",
                    ClientAuthenticationMethod.ClientSecretBasic,
                    new Uri("pmoidc://callback/"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/authorize"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/token"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/introspect"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/revocation"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/userinfo"),
                    new Uri("https://identity-sandbox.asperion.nl/connect/endsession"),
                    null,
                    _scopes,
                    _responseTypes,
                    _responseModes,
                    _grantTypes,
                    _subjectTypes,
                    _claims,
                    AuthorizationHeaderMethod.None,
                    BasicAuthenticationMethod.Header
                );
            }
            else
            {
                // Every value other than "test", including unknown names, lands on the production
                // host.
                return new IdentityModelConfiguration(
                    new Uri("https://identity.asperion.nl"),
                    "Asperion",
                    ClientAuthenticationMethod.ClientSecretBasic,
                    new Uri("pmoidc://callback/"),
                    new Uri("https://identity.asperion.nl/connect/authorize"),
                    new Uri("https://identity.asperion.nl/connect/token"),
                    new Uri("https://identity.asperion.nl/connect/introspect"),
                    new Uri("https://identity.asperion.nl/connect/revocation"),
                    new Uri("https://identity.asperion.nl/connect/userinfo"),
                    new Uri("https://identity.asperion.nl/connect/endsession"),
                    null,
                    _scopes,
                    _responseTypes,
                    _responseModes,
                    _grantTypes,
                    _subjectTypes,
                    _claims,
                    AuthorizationHeaderMethod.None,
                    BasicAuthenticationMethod.Header
                );
            }
        }
    }
}
