using System;
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Abstraction used to defined the accesser to the identity server configuration.
    /// </summary>
    public interface IConfiguration
    {
        /// <summary>
        /// Gets the issuer.
        /// </summary>
        Uri Issuer { get; }

        /// <summary>
        /// Gets the name.
        /// </summary>
        string Name { get; }

        /// <summary>
        /// Gets how client authentication will be done
        /// </summary>
        ClientAuthenticationMethod ClientAuthenticationMethod { get; }

        /// <summary>
        /// Gets the authorization header method.
        /// </summary>
        AuthorizationHeaderMethod AuthorizationHeaderMethod { get; }

        /// <summary>
        /// Gets the basic authentication method.
        /// </summary>
        BasicAuthenticationMethod BasicAuthenticationMethod { get; }

        /// <summary>
        /// Gets the redirect URI.
        /// </summary>
        Uri RedirectUri { get; }

        /// <summary>
        /// Gets the authorization endpoint.
        /// </summary>
        Uri AuthorizationEndpoint { get; }

        /// <summary>
        /// Gets the token endpoint.
        /// </summary>
        Uri TokenEndpoint { get; }

        /// <summary>
        /// Gets the introspection endpoint.
        /// </summary>
        Uri IntrospectionEndpoint { get; }

        /// <summary>
        /// Gets the revocation endpoint.
        /// </summary>
        Uri RevocationEndpoint { get; }

        /// <summary>
        /// Gets the user information endpoint.
        /// </summary>
        Uri UserInformationEndpoint { get; }

        /// <summary>
        /// Gets the end session endpoint.
        /// </summary>
        Uri EndSessionEndpoint { get; }

        /// <summary>
        /// Gets the post logout redirect URI.
        /// </summary>
        Uri PostLogoutRedirectUri { get; }

        /// <summary>
        /// Gets the supported scopes.
        /// </summary>
        IEnumerable<string> SupportedScopes { get; }

        /// <summary>
        /// Gets the supported response types.
        /// </summary>
        IEnumerable<string> SupportedResponseTypes { get; }

        /// <summary>
        /// Gets the supported response modes.
        /// </summary>
        IEnumerable<string> SupportedResponseModes { get; }

        /// <summary>
        /// Gets the supported grant types.
        /// </summary>
        IEnumerable<string> SupportedGrantTypes { get; }

        /// <summary>
        /// Gets the supported subject types.
        /// </summary>
        IEnumerable<string> SupportedSubjectTypes { get; }

        /// <summary>
        /// Gets the supported claims.
        /// </summary>
        IEnumerable<string> SupportedClaims { get; }
    }
}
