/*
 * Provides fluent setters for default HttpClient headers: authorization, subscription key and
 * Accept. They change DefaultRequestHeaders, so each value applies to every later request sent
 * through that client instance. Each setter returns the same client so calls can be chained. Null
 * or empty arguments throw ArgumentNullException before any header is touched.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Connect.SnelStartOnline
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

            // Replaces any earlier Authorization value; with scheme "Bearer" and token "abc" the
            // header reads "Bearer abc".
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

            // These checks repeat those of SetAuthorizationHeader, so an empty token fails here
            // first under the same parameter name.
            return SetAuthorizationHeader(httpClient, "Bearer", token);
        }

        public static HttpClient SetSubscriptionKeyHeader(this HttpClient httpClient, string subscriptionKey)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            if (string.IsNullOrEmpty(subscriptionKey))
            {
                throw new ArgumentNullException(nameof(subscriptionKey));
            }

            // Add appends rather than replaces, so calling this twice on one client leaves two
            // subscription key values on the header.
            httpClient.DefaultRequestHeaders.Add(@"Ocp-Apim-Subscription-Key", subscriptionKey);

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

            // The charset parameter makes the JSON variant read "application/json; charset=utf-8".
            var mediaTypeWithQuality = new MediaTypeWithQualityHeaderValue(mediaType) { CharSet = @"utf-8" };

            // Clearing first keeps exactly one Accept entry even when this is called more than
            // once.
            httpClient.DefaultRequestHeaders.Accept.Clear();
            httpClient.DefaultRequestHeaders.Accept.Add(mediaTypeWithQuality);

            return httpClient;
        }

        public static HttpClient SetJsonAcceptHeader(this HttpClient httpClient)
        {
            if (httpClient == null)
            {
                throw new ArgumentNullException(nameof(httpClient));
            }

            return SetAcceptHeader(httpClient, "application/json");
        }
    }
}
