/*
 * Supplies the identity server configuration for one named environment: the constructor stores a
 * required environment string, and GetConfiguration builds a new configuration object on each
 * call. An environment equal to test, ignoring case, selects the sandbox entry with a localhost
 * redirect URI; every other value selects the second entry with a custom-scheme redirect. Both
 * entries share the same issuer, endpoints, client authentication settings and the supported
 * scope, response type, response mode, grant type, subject type and claim lists kept in the
 * fields.
 */
using System;
using System.Collections.Generic;

using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Visma
{
    internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        /// <summary>
        /// These array instances are passed by reference to every configuration this provider
        /// builds, so all results from one provider share the same list objects.
        /// </summary>
        private readonly IEnumerable<string> _scopes = new[] { "openid", "profile", "email", "roles", "offline_access", "identityServer:api", "onlineroles", "customers", "datatools", "redirects", "users", "vls:api", "ea:api", "ea:sales", "ea:sales_readonly", "ea:accounting", "ea:accounting_readonly", "ea:purchase", "ea:purchase_readonly" };
        private readonly IEnumerable<string> _responseTypes = new[] { "code", "token", "id_token", "id_token token", "code id_token", "code token", "code id_token token" };
        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
        private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "client_credentials", "password", "refresh_token", "implicit", "act_as" };
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
        /// <summary>
        /// Standard claim names plus URI-named custom claim types, all reported as supported by
        /// both configurations.
        /// </summary>
        private readonly IEnumerable<string> _claims = new[] { "sub", "name", "family_name", "given_name", "middle_name", "nickname", "preferred_username", "profile", "picture", "website", "gender", "birthdate", "zoneinfo", "locale", "updated_at", "customer_country", "email_verified", "email", "role", "http://vismaonline.com/claimtypes/employee_id", "http://vismaonline.com/claimtypes/customer_id", "http://vismaonline.com/claimtypes/customer_name", "http://vismaonline.com/claimtypes/customer_no", "http://vismaonline.com/claimtypes/orgno" };

        /// <summary>
        /// A null or empty environment throws here, which guarantees GetConfiguration never calls
        /// ToLowerInvariant on null.
        /// </summary>
        public IdentityModelConfigurationProvider(string environment)
        {
            if (string.IsNullOrEmpty(environment))
            {
                throw new ArgumentNullException(nameof(environment));
            }

            Environment = environment;
        }

        protected string Environment
        {
            get;
        }

        public IIdentityModelConfiguration GetConfiguration()
        {
            IIdentityModelConfiguration result;

            // ToLowerInvariant makes the match case-insensitive and culture-independent, so TEST
            // and Test also pick the sandbox. A value with surrounding spaces, such as " test",
            // does not match and falls to the else branch.
            if (Environment.ToLowerInvariant() == "test")
            {
                // The sandbox entry differs from the other branch only in its display name and its
                // redirect URI, a local HTTPS callback on port 44300.
                result = new IdentityModelConfiguration(
                    issuer: new Uri("https://identity.vismaonline.com"),
                    name: "Visma eAccounting - Sandbox",
                    clientAuthenticationMethod: ClientAuthenticationMethod.None,
                    redirectUri: new Uri("https://localhost:44300/callback"),
                    authorizationEndpoint: new Uri("https://identity.vismaonline.com/connect/authorize"),
                    tokenEndpoint: new Uri("https://identity.vismaonline.com/connect/token"),
                    introspectionEndpoint: new Uri("https://identity.vismaonline.com/connect/introspect"),
                    revocationEndpoint: new Uri("https://identity.vismaonline.com/connect/revocation"),
                    userInformationEndpoint: new Uri("https://identity.vismaonline.com/connect/userinfo"),
                    endSessionEndpoint: new Uri("https://identity.vismaonline.com/connect/endsession"),
                    postLogoutRedirectUri: null,
                    supportedScopes: _scopes,
                    supportedResponseTypes: _responseTypes,
                    supportedResponseModes: _responseModes,
                    supportedGrantTypes: _grantTypes,
                    supportedSubjectTypes: _subjectTypes,
                    supportedClaims: _claims,
                    authorizationHeaderMethod: AuthorizationHeaderMethod.Basic,
                    basicAuthenticationMethod: BasicAuthenticationMethod.ContentParameters);
            }
            else
            {
                // Any environment that is not test, including an unknown or misspelled one, gets
                // this configuration. postLogoutRedirectUri is null in both branches.
                result = new IdentityModelConfiguration(
                    issuer: new Uri("https://identity.vismaonline.com"),
                    name: "Visma eAccounting",
                    clientAuthenticationMethod: ClientAuthenticationMethod.None,
                    redirectUri: new Uri("pmoidc://callback/"),
                    authorizationEndpoint: new Uri("https://identity.vismaonline.com/connect/authorize"),
                    tokenEndpoint: new Uri("https://identity.vismaonline.com/connect/token"),
                    introspectionEndpoint: new Uri("https://identity.vismaonline.com/connect/introspect"),
                    revocationEndpoint: new Uri("https://identity.vismaonline.com/connect/revocation"),
                    userInformationEndpoint: new Uri("https://identity.vismaonline.com/connect/userinfo"),
                    endSessionEndpoint: new Uri("https://identity.vismaonline.com/connect/endsession"),
                    postLogoutRedirectUri: null,
                    supportedScopes: _scopes,
                    supportedResponseTypes: _responseTypes,
                    supportedResponseModes: _responseModes,
                    supportedGrantTypes: _grantTypes,
                    supportedSubjectTypes: _subjectTypes,
                    supportedClaims: _claims,
                    authorizationHeaderMethod: AuthorizationHeaderMethod.Basic,
                    basicAuthenticationMethod: BasicAuthenticationMethod.ContentParameters);
            }

            return result;
        }
    }
}
