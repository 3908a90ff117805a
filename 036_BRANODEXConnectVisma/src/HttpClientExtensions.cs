/*
 * Extension methods that set the HttpClient Authorization header and add Accept, Accept-Language
 * and Accept-Encoding entries to HttpRequestHeaders. Each one checks its arguments with
 * ArgumentNullException and returns the same client or header collection, so calls can be chained.
 * The preset helpers build on the general ones: the JSON helper calls AddAcceptContentTypeHeader,
 * the default-language helper calls the Accept-Language methods three times, and the bearer helper
 * calls SetAuthorizationHeader.
 */
using System;
using System.Net.Http;
using System.Net.Http.Headers;

namespace BRANODEX.Connect.Visma
{
    public static class HttpClientExtensions
    {
        /// <summary>
        /// Replaces any existing default Authorization header, so it applies to every later request
        /// sent through this client. An empty scheme or token throws ArgumentNullException, not
        /// ArgumentException.
        /// </summary>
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

            httpClient.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue(scheme, token);
            return httpClient;
        }

        /// <summary>
        /// Checks the token itself before SetAuthorizationHeader checks it again, so a null or
        /// empty token reports the parameter name token either way.
        /// </summary>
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

        public static HttpRequestHeaders AddAcceptContentTypeHeader(this HttpRequestHeaders headers, string contentType)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            if (string.IsNullOrEmpty(contentType))
            {
                throw new ArgumentNullException(nameof(contentType));
            }

            // MediaTypeWithQualityHeaderValue validates the media type, so a malformed value
            // throws FormatException here, before anything is added.
            var header = new MediaTypeWithQualityHeaderValue(contentType);

            // Appends rather than replaces, so calling this twice with the same type leaves two
            // Accept entries.
            headers.Accept.Add(header);

            return headers;
        }

        public static HttpRequestHeaders AddAcceptLanguageHeader(this HttpRequestHeaders headers, string value)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            if (string.IsNullOrEmpty(value))
            {
                throw new ArgumentNullException(nameof(value));
            }

            var header = new StringWithQualityHeaderValue(value);

            headers.AcceptLanguage.Add(header);

            return headers;
        }

        /// <summary>
        /// A quality of zero or less, or exactly one, gives a bare value with no q parameter,
        /// because q=1 is the HTTP default. For example, 0.8M gives nl;q=0.8. Values above one are
        /// passed on to the header constructor, which accepts only 0 to 1 and throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public static HttpRequestHeaders AddAcceptLanguageHeader(this HttpRequestHeaders headers, string value, decimal quality)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            if (string.IsNullOrEmpty(value))
            {
                throw new ArgumentNullException(nameof(value));
            }

            StringWithQualityHeaderValue header;

            if (quality > decimal.Zero && quality != decimal.One)
            {
                // Converts decimal to double because the header type stores quality as a nullable
                // double.
                header = new StringWithQualityHeaderValue(value, Convert.ToDouble(quality));
            }
            else
            {
                header = new StringWithQualityHeaderValue(value);
            }

            headers.AcceptLanguage.Add(header);

            return headers;
        }

        public static HttpRequestHeaders AddAcceptEncodingHeader(this HttpRequestHeaders headers, string value)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            if (string.IsNullOrEmpty(value))
            {
                throw new ArgumentNullException(nameof(value));
            }

            var header = new StringWithQualityHeaderValue(value);

            // Like the other Add methods, this appends to the collection, so repeated calls add
            // duplicate Accept-Encoding entries.
            headers.AcceptEncoding.Add(header);

            return headers;
        }

        public static HttpRequestHeaders AddAcceptJsonContentTypeHeader(this HttpRequestHeaders headers)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            var contentType = "application/json";

            return headers.AddAcceptContentTypeHeader(contentType);
        }

        public static HttpRequestHeaders AddDefaultAcceptLanguageHeaders(this HttpRequestHeaders headers)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            // Produces the entries nl-NL, nl;q=0.8 and en;q=0.6 in that order. nl-NL carries no q
            // and so ranks as 1.
            headers
                .AddAcceptLanguageHeader("nl-NL")
                .AddAcceptLanguageHeader("nl", 0.8M)
                .AddAcceptLanguageHeader("en", 0.6M);

            return headers;
        }

        public static HttpRequestHeaders AddAcceptUtf8EncodingHeader(this HttpRequestHeaders headers)
        {
            if (headers == null)
            {
                throw new ArgumentNullException(nameof(headers));
            }

            return headers.AddAcceptEncodingHeader("utf-8");
        }
    }
}
