/*
 * Fluent helpers that set the Authorization and Accept headers in an HttpClient's
 * DefaultRequestHeaders. Each helper returns the same client so calls can be chained. Every later
 * request sent by that client carries these headers.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Connect.Multivers
{
    public static class HttpClientExtensions
    {
        public static HttpClient SetAuthorizationHeader(this HttpClient httpClient, String scheme, String token)
        {
            // All three arguments are required; a null or empty scheme or token throws before any
            // header is touched.
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (String.IsNullOrEmpty(scheme)) throw new ArgumentNullException(nameof(scheme));
            if (String.IsNullOrEmpty(token)) throw new ArgumentNullException(nameof(token));

            // Replaces any Authorization header already set on this client.
            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue(scheme, token);
            return httpClient;
        }

        public static HttpClient SetBearerAuthorizationHeader(this HttpClient httpClient, String token)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (String.IsNullOrEmpty(token)) throw new ArgumentNullException(nameof(token));

            // Empty tokens are also caught here, before the shared helper would check them again.
            return httpClient.SetAuthorizationHeader("Bearer", token);
        }

        public static HttpClient SetAcceptHeader(this HttpClient httpClient, String mediaType)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));
            if (String.IsNullOrEmpty(mediaType)) throw new ArgumentNullException(nameof(mediaType));

            // For example, "application/json" gives the header "Accept: application/json;
            // charset=utf-8".
            var acceptHeaderValue = new MediaTypeWithQualityHeaderValue(mediaType) { CharSet = "utf-8" };
            // Clearing first means repeated calls leave exactly one Accept value instead of adding
            // more.
            httpClient.DefaultRequestHeaders.Accept.Clear();
            httpClient.DefaultRequestHeaders.Accept.Add(acceptHeaderValue);
            return httpClient;
        }

        public static HttpClient SetJsonAcceptHeader(this HttpClient httpClient)
        {
            if (httpClient == null) throw new ArgumentNullException(nameof(httpClient));

            return httpClient.SetAcceptHeader("application/json");
        }
    }
}
