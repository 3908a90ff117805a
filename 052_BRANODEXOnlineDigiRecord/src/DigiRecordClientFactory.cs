using System;
using System.Net.Http;
using BRANODEX.IdentityModel;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Makes the DigiRecord client of a licensee: signs in for the licensee's DigiRecord scope and
    /// sends every request with that bearer token over the named "DigiRecord" <c>HttpClient</c>.
    /// </summary>
    public class DigiRecordClientFactory : IDigiRecordClientFactory
    {
        private readonly IHttpClientFactory _httpClientFactory;
        private readonly IAuthorizationClient _authorizationClient;
        private readonly IDigiRecordConfigurationProvider _configurationProvider;

        public DigiRecordClientFactory(IHttpClientFactory httpClientFactory, IAuthorizationClient authorizationClient, IDigiRecordConfigurationProvider configurationProvider)
        {
            _httpClientFactory = httpClientFactory ?? throw new ArgumentNullException(nameof(httpClientFactory));
            _authorizationClient = authorizationClient ?? throw new ArgumentNullException(nameof(authorizationClient));
            _configurationProvider = configurationProvider ?? throw new ArgumentNullException(nameof(configurationProvider));
        }

        /// <summary>
        /// Signs in on the calling thread, because the sign-in window needs the caller's dispatcher.
        /// </summary>
        public IDigiRecordClient CreateClient(string licenseeNumber)
        {
            if (string.IsNullOrEmpty(licenseeNumber))
            {
                throw new ArgumentNullException(nameof(licenseeNumber));
            }

            var configuration = _configurationProvider.GetConfiguration(licenseeNumber);
            var accessToken = _authorizationClient.Login(configuration.Scope);
            if (string.IsNullOrEmpty(accessToken?.Value))
            {
                throw new UnauthorizedAccessException($"Aanmelden bij DigiRecord omgeving {licenseeNumber} is niet gelukt.");
            }

            var httpClient = _httpClientFactory.CreateClient("DigiRecord");
            httpClient.SetBaseAddress(configuration.Uri);
            httpClient.SetBearerToken(accessToken.Value);
            return new DigiRecordClient(httpClient, new UriProvider(configuration.Uri));
        }
    }
}
