using System;
using System.Collections.Generic;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// Supplies the endpoints and metadata of the Twinfield identity server. The access token validation
    /// endpoint serves as introspection endpoint: its claims name the cluster of the organisation.
    /// </summary>
    internal class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        private const string Authority = "https://login.twinfield.com/auth/authentication";

        private readonly IEnumerable<string> _scopes = new[] { "openid", "profile", "twf.user", "twf.organisation", "twf.organisationUser", "offline_access" };
        private readonly IEnumerable<string> _responseTypes = new[] { "code", "id_token", "code id_token" };
        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
        private readonly IEnumerable<string> _grantTypes = new[] { "authorization_code", "refresh_token" };
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
        private readonly IEnumerable<string> _claims = new[] { "sub", "name", "twf.organisationId", "twf.organisationUserCode", "twf.clusterUrl" };

        public IIdentityModelConfiguration GetConfiguration()
        {
            return new IdentityModelConfiguration(
                new Uri(Authority),
                "Twinfield",
                ClientAuthenticationMethod.ClientSecretBasic,
                new Uri("pmoidc://callback/"),
                new Uri(Authority + "/connect/authorize"),
                new Uri(Authority + "/connect/token"),
                new Uri(Authority + "/connect/accesstokenvalidation"),
                new Uri(Authority + "/connect/revocation"),
                new Uri(Authority + "/connect/userinfo"),
                new Uri(Authority + "/connect/endsession"),
                null,
                _scopes,
                _responseTypes,
                _responseModes,
                _grantTypes,
                _subjectTypes,
                _claims,
                AuthorizationHeaderMethod.None,
                BasicAuthenticationMethod.Header);
        }
    }
}
