/*
 * Describes one issuer and how to talk to it. It holds the endpoint and redirect URIs, the choices
 * for sending client credentials and authorization headers, and the scopes, response types,
 * response modes, grant types, subject types and claims the issuer supports. Every member here is
 * get-only.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    public interface IIdentityModelConfiguration
    {
        Uri Issuer { get; }
        string Name { get; }
        /// <summary>
        /// This member and the next two choose how credentials travel, and each enum folds many
        /// alias names onto just two values.
        /// </summary>
        ClientAuthenticationMethod ClientAuthenticationMethod { get; }
        AuthorizationHeaderMethod AuthorizationHeaderMethod { get; }
        BasicAuthenticationMethod BasicAuthenticationMethod { get; }
        Uri RedirectUri { get; }
        Uri AuthorizationEndpoint { get; }
        Uri TokenEndpoint { get; }
        Uri IntrospectionEndpoint { get; }
        Uri RevocationEndpoint { get; }
        Uri UserInformationEndpoint { get; }
        Uri EndSessionEndpoint { get; }
        Uri PostLogoutRedirectUri { get; }
        IEnumerable<string> SupportedScopes { get; }
        IEnumerable<string> SupportedResponseTypes { get; }
        IEnumerable<string> SupportedResponseModes { get; }
        IEnumerable<string> SupportedGrantTypes { get; }
        IEnumerable<string> SupportedSubjectTypes { get; }
        IEnumerable<string> SupportedClaims { get; }
    }
}
