/*
 * Picks the identity-server settings for a deployment environment. These are the issuer, display
 * name, client authentication method, redirect address, six endpoint addresses, and the supported
 * scopes, response types, response modes, grant types, subject types and claims. No licensee is
 * involved, so GetConfiguration takes no argument, and repeated calls for one environment give
 * equal values. All five arms share the same metadata lists, redirect address and method settings.
 * They differ only in host and display name.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

namespace BRANODEX.Online.IdentityModel
{
    using BRANODEX.IdentityModel;

    internal class ConfigurationProvider : IConfigurationProvider
    {
        /// <summary>
        /// The array is typed only as IEnumerable, and this same instance is passed into every
        /// Configuration the provider builds.
        /// </summary>
        private readonly IEnumerable<string> _scopes = new[] { "openid", "email", "profile", "phone", "address", "role", "offline_access" };

        /// <summary>
        /// A combined response type is a single space-separated entry: "code id_token" counts as
        /// one value, not two, so seven entries are listed.
        /// </summary>
        private readonly IEnumerable<string> _responseTypes = new[] { "code", "token", "id_token", "id_token token", "code id_token", "code token", "code id_token token" };

        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };

        /// <summary>
        /// The last grant type is written in its full URN form rather than as a short name.
        /// </summary>
        private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "client_credentials", "refresh_token", "implicit", "password", "urn:ietf:params:oauth:grant-type:device_code" };

        /// <summary>
        /// Only the public subject type is offered.
        /// </summary>
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };

        /// <summary>
        /// The standard profile, email, phone and address claim names come first, then four custom
        /// claims named by full URIs, and role last.
        /// </summary>
        private readonly IEnumerable<string> _claims = new[] { "sub", "email", "email_verified", "name", "family_name", "given_name", "middle_name", "nickname", "preferred_username", "profile", "picture", "website", "gender", "birthdate", "zoneinfo", "locale", "updated_at", "phone_number", "phone_number_verified", "address", "https://platform.example/account_type", "https://platform.example/license", "https://platform.example/client_type", "https://platform.example/recovery_email", "role" };

        public ConfigurationProvider(string environment)
        {
            // Both null and empty are refused with ArgumentNullException, so the switch in
            // GetConfiguration never works on a null value.
            if (string.IsNullOrEmpty(environment)) { throw new ArgumentNullException(nameof(environment)); }
            Environment = environment;
        }

        /// <summary>
        /// The name is stored exactly as given; casing is normalised only at the moment it is
        /// matched.
        /// </summary>
        protected string Environment { get; }

        /// <summary>
        /// Each arm repeats its host in seven addresses: the issuer plus the authorize, token,
        /// introspect, revocation, userinfo and endsession paths under /connect/. Changing a
        /// stage's host therefore means editing all seven in that arm. Lowercasing uses the
        /// invariant culture, and any unlisted name falls through to the production-style arm.
        /// </summary>
        public IConfiguration GetConfiguration()
            => Environment.ToLower(CultureInfo.InvariantCulture) switch
            {
                "development" => new Configuration(new Uri("https://localhost:5001"), "BRANODEX Online - Development", ClientAuthenticationMethod.PrivateKey, new Uri("pmoidc://callback/"), new Uri("https://localhost:5001/connect/authorize"), new Uri("https://localhost:5001/connect/token"), new Uri("https://localhost:5001/connect/introspect"), new Uri("https://localhost:5001/connect/revocation"), new Uri("https://localhost:5001/connect/userinfo"), new Uri("https://localhost:5001/connect/endsession"), null, _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.StringConversion, BasicAuthenticationMethod.Unambiguous),
                "alneviadevelopment1" => new Configuration(new Uri("https://sts-dev1.platform.example"), "BRANODEX Online - AlneVia - Development 1", ClientAuthenticationMethod.PrivateKey, new Uri("pmoidc://callback/"), new Uri("https://sts-dev1.platform.example/connect/authorize"), new Uri("https://sts-dev1.platform.example/connect/token"), new Uri("https://sts-dev1.platform.example/connect/introspect"), new Uri("https://sts-dev1.platform.example/connect/revocation"), new Uri("https://sts-dev1.platform.example/connect/userinfo"), new Uri("https://sts-dev1.platform.example/connect/endsession"), null, _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.StringConversion, BasicAuthenticationMethod.Unambiguous),
                "test" => new Configuration(new Uri("https://sts-tst.platform.example"), "BRANODEX Online - Test", ClientAuthenticationMethod.PrivateKey, new Uri("pmoidc://callback/"), new Uri("https://sts-tst.platform.example/connect/authorize"), new Uri("https://sts-tst.platform.example/connect/token"), new Uri("https://sts-tst.platform.example/connect/introspect"), new Uri("https://sts-tst.platform.example/connect/revocation"), new Uri("https://sts-tst.platform.example/connect/userinfo"), new Uri("https://sts-tst.platform.example/connect/endsession"), null, _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.StringConversion, BasicAuthenticationMethod.Unambiguous),
                "acceptance" => new Configuration(new Uri("https://sts-acc.platform.example"), "BRANODEX Online - Acceptance", ClientAuthenticationMethod.PrivateKey, new Uri("pmoidc://callback/"), new Uri("https://sts-acc.platform.example/connect/authorize"), new Uri("https://sts-acc.platform.example/connect/token"), new Uri("https://sts-acc.platform.example/connect/introspect"), new Uri("https://sts-acc.platform.example/connect/revocation"), new Uri("https://sts-acc.platform.example/connect/userinfo"), new Uri("https://sts-acc.platform.example/connect/endsession"), null, _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.StringConversion, BasicAuthenticationMethod.Unambiguous),
                _ => new Configuration(new Uri("https://sts.platform.example"), "BRANODEX Online", ClientAuthenticationMethod.PrivateKey, new Uri("pmoidc://callback/"), new Uri("https://sts.platform.example/connect/authorize"), new Uri("https://sts.platform.example/connect/token"), new Uri("https://sts.platform.example/connect/introspect"), new Uri("https://sts.platform.example/connect/revocation"), new Uri("https://sts.platform.example/connect/userinfo"), new Uri("https://sts.platform.example/connect/endsession"), null, _scopes, _responseTypes, _responseModes, _grantTypes, _subjectTypes, _claims, AuthorizationHeaderMethod.StringConversion, BasicAuthenticationMethod.Unambiguous),
            };
    }
}
