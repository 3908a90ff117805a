using System;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides useful extensions to <c>HttpClient</c>.
    /// </summary>
    internal static class HttpClientExtensions
    {
        /// <summary>
        /// Sets base address.
        /// </summary>
        /// <param name="httpClient">The <c>HttpClient</c> to set the base address to.</param>
        /// <param name="baseAddress">The base address.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public static void SetBaseAddress(this HttpClient httpClient, Uri baseAddress)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            if (baseAddress == null)
            {
                throw new ArgumentNullException(nameof(baseAddress));
            }

            httpClient.BaseAddress = baseAddress;
        }

        /// <summary>
        /// Sets API version HTTP header.
        /// </summary>
        /// <param name="httpClient">The <c>HttpClient</c> to set API version to.</param>
        /// <param name="apiVersion">The API version.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public static void SetApiVersionHeader(this HttpClient httpClient, string apiVersion)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            // An empty string is rejected along with null, and both raise ArgumentNullException.
            if (string.IsNullOrEmpty(apiVersion))
            {
                throw new ArgumentNullException(nameof(apiVersion));
            }

            // DefaultRequestHeaders.Add appends rather than replaces, so calling this twice on one
            // client sends two api-version values.
            httpClient.DefaultRequestHeaders.Add("api-version", apiVersion);
        }

        /// <summary>
        /// Sets accept JSON content type HTTP header.
        /// </summary>
        /// <param name="httpClient">The <c>HttpClient</c> to set accept header to.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public static void SetAcceptJsonContentTypeHeader(this HttpClient httpClient)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            // The Accept list is cleared first so that JSON is the only media type requested,
            // whatever was there before.
            httpClient.DefaultRequestHeaders.Accept.Clear();
            var mediaWithQualityHeaderValue = new MediaTypeWithQualityHeaderValue("application/json");
            httpClient.DefaultRequestHeaders.Accept.Add(mediaWithQualityHeaderValue);
        }

        /// <summary>
        /// Sets requested with HTTP header.
        /// </summary>
        /// <param name="httpClient">The <c>HttpClient</c> to set requested with header to.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null.</exception>
        public static void SetRequestedWithHeader(this HttpClient httpClient)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            // Add appends, so repeated calls on the same client send the header more than once.
            httpClient.DefaultRequestHeaders.Add("X-Requested-With", "XMLHttpRequest");
        }

        /// <summary>
        /// Sets an Authorization header with the bearer token as its value.
        /// </summary>
        /// <param name="httpClient">The <c>HttpClient</c> to set the bearer token to.</param>
        /// <param name="bearerToken">The value of the bearer token.</param>
        /// <exception cref="ArgumentNullException">Thrown when any argument is null or empty.</exception>
        public static void SetBearerToken(this HttpClient httpClient, string bearerToken)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            // Empty is rejected too, so the header is never sent with a blank token.
            if (string.IsNullOrEmpty(bearerToken))
            {
                throw new ArgumentNullException(nameof(bearerToken));
            }

            // Assigning Authorization replaces any earlier value, unlike the Add calls above, so
            // this can be called again with a new token.
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue(
                "Bearer", bearerToken);
        }
    }
}
