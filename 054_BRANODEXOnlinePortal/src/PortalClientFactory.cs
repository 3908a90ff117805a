using System;
using System.Net.Http;
using System.Net.Http.Headers;
using BRANODEX.IdentityModel;

namespace BRANODEX.Online.Portal
{
    /// <summary>
    /// Makes the portal client: signs in for the portal scope and sends every request with that
    /// bearer token over the named "Portal" <c>HttpClient</c>.
    /// </summary>
    public class PortalClientFactory : IPortalClientFactory
    {
        private readonly IHttpClientFactory _httpClientFactory;
        private readonly IAuthorizationClient _authorizationClient;
        private readonly IConfigurationProvider _configurationProvider;

        public PortalClientFactory(IHttpClientFactory httpClientFactory, IAuthorizationClient authorizationClient, IConfigurationProvider configurationProvider)
        {
            _httpClientFactory = httpClientFactory ?? throw new ArgumentNullException(nameof(httpClientFactory));
            _authorizationClient = authorizationClient ?? throw new ArgumentNullException(nameof(authorizationClient));
            _configurationProvider = configurationProvider ?? throw new ArgumentNullException(nameof(configurationProvider));
        }

        /// <summary>
        /// Signs in on the calling thread, because the sign-in window needs the caller's dispatcher.
        /// </summary>
        public IPortalClient CreateClient()
        {
            var configuration = _configurationProvider.GetConfiguration();
            var accessToken = _authorizationClient.Login(configuration.Scope);
            if (string.IsNullOrEmpty(accessToken?.Value))
            {
                throw new UnauthorizedAccessException("Aanmelden bij het portaal is niet gelukt.");
            }

            var httpClient = _httpClientFactory.CreateClient("Portal");
            httpClient.BaseAddress = configuration.Uri;
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", accessToken.Value);
            return new PortalClient(httpClient, configuration.Uri);
        }
    }
}
