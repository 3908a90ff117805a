/*
 * Fluent helpers that set default request headers on an HttpClient and return the same client, so
 * calls can be chained as CreateApiClient does. Each one throws ArgumentNullException for a null
 * client or a null or empty string argument before any header is touched.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Connect.Asperion
{
    public static class HttpClientExtensions
    {
        public static HttpClient SetAuthorizationHeader(this HttpClient httpClient, string scheme, string token)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            if (string.IsNullOrEmpty(scheme))
            {
                throw new ArgumentNullException(nameof(scheme));
            }

            if (string.IsNullOrEmpty(token))
            {
                throw new ArgumentNullException(nameof(token));
            }

            // Assigning Authorization replaces any earlier value instead of adding a second one.
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue(scheme, token);

            return httpClient;
        }

        public static HttpClient SetBearerAuthorizationHeader(this HttpClient httpClient, string token)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }
            
            if (string.IsNullOrEmpty(token))
            {
                throw new ArgumentNullException(nameof(token));
            }

            return httpClient.SetAuthorizationHeader("Bearer", token);
        }

        public static HttpClient SetTenantHeader(this HttpClient httpClient, int administrationId)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }
            
            // Add appends rather than replaces, so calling this twice on one client leaves two
            // X-Tenant-Id values; the id is sent in decimal, for example 42 becomes "42".
            httpClient.DefaultRequestHeaders.Add("X-Tenant-Id", administrationId.ToString());

            return httpClient;
        }

        public static HttpClient SetAcceptHeader(this HttpClient httpClient, string mediaType)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }
            
            if (string.IsNullOrEmpty(mediaType))
            {
                throw new ArgumentNullException(nameof(mediaType));
            }

            // For example, "application/json" is sent as "application/json; charset=utf-8".
            var mediaTypeHeaderValue = new MediaTypeWithQualityHeaderValue(mediaType) { CharSet = "utf-8" };

            // Clearing first leaves exactly one Accept media type, whatever was set before.
            httpClient.DefaultRequestHeaders.Accept.Clear();
            httpClient.DefaultRequestHeaders.Accept.Add(mediaTypeHeaderValue);

            return httpClient;
        }

        public static HttpClient SetJsonAcceptHeader(this HttpClient httpClient)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }
            
            return httpClient.SetAcceptHeader("application/json");
        }
    }
}
