using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Http;
using System.Text.Json;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// Synchronous client for the Asperion API; the HttpClient carries the bearer token and the tenant.
    /// </summary>
    public class ApiClient
    {
        public ApiClient(HttpClient httpClient, UriProvider uriProvider)
        {
            HttpClient = httpClient ?? throw new ArgumentNullException(nameof(httpClient));
            UriProvider = uriProvider ?? throw new ArgumentNullException(nameof(uriProvider));
        }

        protected HttpClient HttpClient { get; }
        protected UriProvider UriProvider { get; }

        public IEnumerable<Administration> GetAdministrations()
        {
            return Get<List<Administration>>(UriProvider.GetAdministrationsUri());
        }

        public IEnumerable<LedgerGrouped> GetLegersGrouped(int bookYear, int bookPeriod)
        {
            return Get<List<LedgerGrouped>>(UriProvider.GetLedgersGroupedUri(bookYear, bookPeriod));
        }

        /// <summary>
        /// A refused token raises UnauthorizedAccessException; any other failure HttpRequestException with
        /// the status and the body the API returned.
        /// </summary>
        private T Get<T>(Uri requestUri) where T : new()
        {
            using (var response = HttpClient.GetAsync(requestUri).GetAwaiter().GetResult())
            {
                var content = response.Content.ReadAsStringAsync().GetAwaiter().GetResult();
                if (response.StatusCode == HttpStatusCode.Unauthorized || response.StatusCode == HttpStatusCode.Forbidden)
                {
                    throw new UnauthorizedAccessException($"Asperion weigert de toegang ({(int)response.StatusCode}).");
                }
                if (!response.IsSuccessStatusCode)
                {
                    throw new HttpRequestException($"Asperion gaf een fout terug ({(int)response.StatusCode} {response.ReasonPhrase}): {content}");
                }
                return string.IsNullOrWhiteSpace(content) ? new T() : JsonSerializer.Deserialize<T>(content);
            }
        }
    }
}
