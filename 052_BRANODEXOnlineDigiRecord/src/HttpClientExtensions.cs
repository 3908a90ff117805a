/*
 * Configures an HttpClient in place for JSON API calls by setting the base address, an api-version
 * header, a JSON-only Accept header, an X-Requested-With marker and a Bearer Authorization header.
 * Each method checks its arguments first and then changes the client's shared default headers, so
 * each setting applies to every later request sent through that client.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Online.DigiRecord
{
    internal static class HttpClientExtensions
    {
        public static void SetBaseAddress(this HttpClient httpClient, Uri baseAddress)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (baseAddress == null) throw new ArgumentNullException(nameof(baseAddress));

            httpClient.BaseAddress = baseAddress;
        }

        public static void SetApiVersionHeader(this HttpClient httpClient, string apiVersion)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            // An empty version string is rejected too, and it is reported as ArgumentNullException
            // rather than ArgumentException.
            if (string.IsNullOrEmpty(apiVersion)) throw new ArgumentNullException(nameof(apiVersion));

            // Add appends rather than replaces, so calling this twice on one client leaves two
            // api-version values.
            httpClient.DefaultRequestHeaders.Add("api-version", apiVersion);
        }

        public static void SetAcceptJsonContentTypeHeader(this HttpClient httpClient)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));

            // Clearing first makes JSON the only accepted media type, and repeated calls don't
            // pile up entries.
            httpClient.DefaultRequestHeaders.Accept.Clear();
            MediaTypeWithQualityHeaderValue mediaTypeJson = new MediaTypeWithQualityHeaderValue("application/json");
            httpClient.DefaultRequestHeaders.Accept.Add(mediaTypeJson);
        }

        public static void SetRequestedWithHeader(this HttpClient httpClient)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));

            // Like the api-version header, a second call appends another value.
            httpClient.DefaultRequestHeaders.Add("X-Requested-With", "XMLHttpRequest");
        }

        public static void SetBearerToken(this HttpClient httpClient, string bearerToken)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (string.IsNullOrEmpty(bearerToken)) throw new ArgumentNullException(nameof(bearerToken));

            // Assigning Authorization replaces any earlier token, so calling this again swaps the
            // token.
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("Bearer", bearerToken);
        }
    }
}
