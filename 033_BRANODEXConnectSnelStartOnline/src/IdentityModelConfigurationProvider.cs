using System;
using System.Collections.Generic;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    class IdentityModelConfigurationProvider : IIdentityModelConfigurationProvider
    {
        private readonly IEnumerable<string> _scopes = Array.Empty<string>();
        private readonly IEnumerable<string> _responseTypes = Array.Empty<string>();
        private readonly IEnumerable<string> _responseModes = new[] { "form_post", "query", "fragment" };
        private readonly IEnumerable<string> _grantTypes = new[] { "clientkey" };
        private readonly IEnumerable<string> _subjectTypes = new[] { "public" };
        private readonly IEnumerable<string> _claims = new[] { "sub", "name", "email" };

        public IIdentityModelConfiguration GetConfiguration() => new IdentityModelConfiguration(
                                        issuer: new Uri("https://auth.snelstart.nl"),
                                        authority: "SnelStart Online",
                                        clientAuthenticationMethod: ClientAuthenticationMethod.None,
                                        authorizationEndpoint: null,
                                        backchannelAuthenticationEndpoint: null,
                                        tokenEndpoint: new Uri("https://auth.snelstart.nl/b2b/token"),
                                        userInfoEndpoint: null,
                                        pushedAuthorizationRequestEndpoint: null,
                                        parRequestUriEndpoint: null,
                                        parEndpoint: null,
                                        endSessionEndpoint: null,
                                        scopes: _scopes,
                                        responseTypes: _responseTypes,
                                        responseModes: _responseModes,
                                        grantTypes: _grantTypes,
                                        subjectTypes: _subjectTypes,
                                        claims: _claims,
                                        authorizationHeaderMethod: AuthorizationHeaderMethod.DefaultToQuery,
                                        basicAuthenticationMethod: BasicAuthenticationMethod.UTF8);
    }
}
