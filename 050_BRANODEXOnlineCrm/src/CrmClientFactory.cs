using System;
using System.Net.Http;
using BRANODEX.IdentityModel;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Makes the CRM client of a licensee: signs in for the licensee's CRM scope and sends every
    /// request with that bearer token over the named "Crm" <c>HttpClient</c>.
    /// </summary>
    public class CrmClientFactory : ICrmClientFactory
    {
        private readonly IHttpClientFactory _httpClientFactory;
        private readonly IAuthorizationClient _authorizationClient;
        private readonly ICrmConfigurationProvider _configurationProvider;

        public CrmClientFactory(IHttpClientFactory httpClientFactory, IAuthorizationClient authorizationClient, ICrmConfigurationProvider configurationProvider)
        {
            _httpClientFactory = httpClientFactory ?? throw new ArgumentNullException(nameof(httpClientFactory));
            _authorizationClient = authorizationClient ?? throw new ArgumentNullException(nameof(authorizationClient));
            _configurationProvider = configurationProvider ?? throw new ArgumentNullException(nameof(configurationProvider));
        }

        /// <summary>
        /// Signs in on the calling thread, because the sign-in window needs the caller's dispatcher.
        /// </summary>
        public ICrmClient CreateClient(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber))
            {
                throw new ArgumentNullException(nameof(licenseeNumber));
            }

            var configuration = _configurationProvider.GetConfiguration(licenseeNumber);
            var accessToken = _authorizationClient.Login(configuration.Scope);
            if (string.IsNullOrEmpty(accessToken?.Value))
            {
                throw new UnauthorizedAccessException($"Aanmelden bij BRANODEX CRM omgeving {licenseeNumber} is niet gelukt.");
            }

            var httpClient = _httpClientFactory.CreateClient("Crm");
            httpClient.SetBaseAddress(configuration.Uri);
            httpClient.SetBearerToken(accessToken.Value);
            return new CrmClient(httpClient, new UriProvider(configuration.Uri));
        }
    }
}
