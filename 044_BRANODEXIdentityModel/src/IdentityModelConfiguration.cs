/*
 * Immutable description of an identity provider: issuer, name, client authentication and header
 * methods, redirect and endpoint URIs, and the scopes, response types, response modes, grant
 * types, subject types and claims it supports. All values are fixed in the constructor, which
 * validates the required ones. Endpoints and redirect URIs may be null, and AuthorizationClient
 * and the handlers test them before use, throwing or skipping when one is missing.
 */
using System;
using System.Collections.Generic;

namespace BRANODEX.IdentityModel {

    public class IdentityModelConfiguration : IIdentityModelConfiguration {

        /// <summary>
        /// The issuer, a non-empty name and all six supported collections are required. Each enum
        /// argument must be a declared member, so an integer cast to an undeclared value throws
        /// ArgumentOutOfRangeException. The two trailing enums default to ResourceEndPoints and
        /// Rfc6749.
        /// </summary>
        public IdentityModelConfiguration(Uri issuer,
                                          String name,
                                          ClientAuthenticationMethod clientAuthenticationMethod,
                                          Uri redirectUri,
                                          Uri authorizationEndpoint,
                                          Uri tokenEndpoint,
                                          Uri introspectionEndpoint,
                                          Uri revocationEndpoint,
                                          Uri userInformationEndpoint,
                                          Uri endSessionEndpoint,
                                          Uri postLogoutRedirectUri,
                                          IEnumerable<String> supportedScopes,
                                          IEnumerable<String> supportedResponseTypes,
                                          IEnumerable<String> supportedResponseModes,
                                          IEnumerable<String> supportedGrantTypes,
                                          IEnumerable<String> supportedSubjectTypes,
                                          IEnumerable<String> supportedClaims,
                                          AuthorizationHeaderMethod authorizationHeaderMethod = AuthorizationHeaderMethod.ResourceEndPoints,
                                          BasicAuthenticationMethod basicAuthenticationMethod = BasicAuthenticationMethod.Rfc6749) {

            Issuer = issuer ?? throw new ArgumentNullException(nameof(issuer));

            // A null name and an empty name both throw ArgumentNullException.
            if(String.IsNullOrEmpty(name)) {
                throw new ArgumentNullException(nameof(name));
            }

            Name = name;

            if(!Enum.IsDefined(typeof(ClientAuthenticationMethod), clientAuthenticationMethod)) {
                throw new ArgumentOutOfRangeException($"Client Authentication Method Not Defined: {clientAuthenticationMethod}");
            }

            ClientAuthenticationMethod = clientAuthenticationMethod;

            // These eight URIs accept null, and a missing endpoint only matters when an operation
            // needs it. For example, a null TokenEndpoint makes the code and refresh exchanges
            // throw InvalidOperationException but does not affect AuthorizeAsync.
            RedirectUri = redirectUri;
            AuthorizationEndpoint = authorizationEndpoint;
            TokenEndpoint = tokenEndpoint;
            IntrospectionEndpoint = introspectionEndpoint;
            RevocationEndpoint = revocationEndpoint;
            UserInformationEndpoint = userInformationEndpoint;
            EndSessionEndpoint = endSessionEndpoint;
            PostLogoutRedirectUri = postLogoutRedirectUri;
            // The collections are stored as given, without copying. Later changes to a caller's
            // list, or a lazily evaluated sequence, show through here, for example in
            // ClaimReader's SupportedClaims lookup.
            SupportedScopes = supportedScopes ?? throw new ArgumentNullException(nameof(supportedScopes));
            SupportedResponseTypes = supportedResponseTypes ?? throw new ArgumentNullException(nameof(supportedResponseTypes));
            SupportedResponseModes = supportedResponseModes ?? throw new ArgumentNullException(nameof(supportedResponseModes));
            SupportedGrantTypes = supportedGrantTypes ?? throw new ArgumentNullException(nameof(supportedGrantTypes));
            SupportedSubjectTypes = supportedSubjectTypes ?? throw new ArgumentNullException(nameof(supportedSubjectTypes));
            SupportedClaims = supportedClaims ?? throw new ArgumentNullException(nameof(supportedClaims));

            if(!Enum.IsDefined(typeof(AuthorizationHeaderMethod), authorizationHeaderMethod)) {
                throw new ArgumentOutOfRangeException($"Authentication Header Method Not Defined: {authorizationHeaderMethod}");
            }

            // RevocationOfAccessTokensEndpoint switches RevokeTokenAsync to a bearer header; any
            // other value, including the default ResourceEndPoints, uses the POSTed token form.
            AuthorizationHeaderMethod = authorizationHeaderMethod;

            if(!Enum.IsDefined(typeof(BasicAuthenticationMethod), basicAuthenticationMethod)) {
                throw new ArgumentOutOfRangeException($"Basic Authentication Method Not Defined: {basicAuthenticationMethod}");
            }

            BasicAuthenticationMethod = basicAuthenticationMethod;
        }

        public Uri Issuer { get; }

        public String Name { get; }

        public ClientAuthenticationMethod ClientAuthenticationMethod { get; }

        public AuthorizationHeaderMethod AuthorizationHeaderMethod { get; }

        public BasicAuthenticationMethod BasicAuthenticationMethod { get; }

        /// <summary>
        /// Sent as the redirect URI with authorization and code-exchange requests, which both throw
        /// when it is null; the authorization-code handler also passes it to the invoker.
        /// </summary>
        public Uri RedirectUri { get; }

        
        public Uri AuthorizationEndpoint { get; }

        public Uri TokenEndpoint { get; }

        public Uri IntrospectionEndpoint { get; }

        public Uri RevocationEndpoint { get; }

        public Uri UserInformationEndpoint { get; }

        public Uri EndSessionEndpoint { get; }

        /// <summary>
        /// When set, EndSessionHandler adds it to end-session requests and hands it to the invoker.
        /// </summary>
        public Uri PostLogoutRedirectUri { get; }


        public IEnumerable<String> SupportedScopes { get; }

        public IEnumerable<String> SupportedResponseTypes { get; }

        public IEnumerable<String> SupportedResponseModes { get; }

        public IEnumerable<String> SupportedGrantTypes { get; }

        public IEnumerable<String> SupportedSubjectTypes { get; }

        /// <summary>
        /// Keys that ClaimReader copies from a response into claims; any other property is dropped.
        /// </summary>
        public IEnumerable<String> SupportedClaims { get; }
    }
}
