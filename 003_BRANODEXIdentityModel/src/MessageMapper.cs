/*
 * Extension methods that convert between the library's request and response messages and
 * HttpClient's types. ToHttpRequestMessage picks the HTTP method, the target URI, the headers and,
 * for POST, a form body; ToResponseMessage copies headers and turns top-level JSON string, number
 * and boolean values into string properties. HttpClientMessageInvoker calls both around each send.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Text.Json;

namespace BRANODEX.IdentityModel
{
    internal static class MessageMapper
    {
        public static HttpRequestMessage ToHttpRequestMessage(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            HttpMethod httpMethod = request.Method.ToHttpMethod();

            // GET keeps the full request URI; other methods go to the URI from GetBaseUri, and for
            // POST the query parameters are sent as the form body.
            Uri requestUri = httpMethod == HttpMethod.Get 
                ? request.Uri 
                : request.Uri.GetBaseUri();

            HttpRequestMessage httpRequest = new HttpRequestMessage(httpMethod, requestUri);
            httpRequest.AddHeaders(request);

            if (httpMethod == HttpMethod.Post)
            {
                httpRequest.AddFormUrlEncodedContent(request);
            }

            return httpRequest;
        }

        private static HttpMethod ToHttpMethod(this Method method)
        {
            // Undefined enum values fail here with "Method Not Defined", separately from defined
            // but unsupported methods, which reach the default case.
            if (!Enum.IsDefined(typeof(Method), method))
            {
                throw new NotSupportedException($"Method Not Defined: {method}");
            }

            switch (method)
            {
                case Method.Get:
                    return HttpMethod.Get;
                case Method.Post:
                    return HttpMethod.Post;
                default:
                    throw new NotSupportedException($"Method Not Supported: {method}");
            }
        }

        private static void AddHeaders(this HttpRequestMessage httpRequest, IRequestMessage request)
        {
            if (httpRequest == null)
            {
                throw new ArgumentNullException(nameof(httpRequest));
            }

            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            foreach (var keyValue in request.Headers)
            {
                // HttpRequestHeaders.Add throws for names that belong to content headers, such as
                // Content-Type.
                httpRequest.Headers.Add(keyValue.Key, keyValue.Value);
            }
        }

        private static void AddFormUrlEncodedContent(this HttpRequestMessage httpRequest, IRequestMessage request)
        {
            if (httpRequest == null)
            {
                throw new ArgumentNullException(nameof(httpRequest));
            }

            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            FormUrlEncodedContent httpContent = new FormUrlEncodedContent(
                request.Query.Parameters.Select(p => new KeyValuePair<string, string>(p.Key, String.Join(",", p.Value))));

            httpRequest.Content = httpContent;
        }

        public static IResponseMessage ToResponseMessage(this HttpResponseMessage httpResponse)
        {
            if (httpResponse == null)
            {
                throw new ArgumentNullException(nameof(httpResponse));
            }

            // The URI is the one actually sent, which for non-GET requests is the base URI chosen
            // in ToHttpRequestMessage.
            HttpClientResponseMessage response = new HttpClientResponseMessage(httpResponse.RequestMessage.RequestUri);

            foreach (var httpHeader in httpResponse.Headers)
            {
                // Only response headers are copied, not content headers, and a repeated key keeps
                // the last value written.
                response.Headers[httpHeader.Key] = httpHeader.Value;
            }

            // The body is read by blocking, so this method is synchronous even when called from
            // async code.
            string contentString = httpResponse.Content.ReadAsStringAsync().GetAwaiter().GetResult();

            // An empty body yields a response that carries headers only.
            if (String.IsNullOrEmpty(contentString))
            {
                return response;
            }

            using JsonDocument jdocument = JsonDocument.Parse(contentString);
            // JsonDocument.Parse throws on invalid JSON, and EnumerateObject throws if the root is
            // not a JSON object.
            foreach (var json in jdocument.RootElement.EnumerateObject())
            {
                switch (json.Value.ValueKind)
                {
                    case System.Text.Json.JsonValueKind.String:
                        response.SetProperty(json.Name, json.Value.GetString());
                        break;
                    case System.Text.Json.JsonValueKind.Number:
                        // GetDecimal keeps the written scale, so 3600 gives "3600" and 1.50 gives
                        // "1.50". A number outside decimal range, such as 1e300, throws
                        // FormatException.
                        response.SetProperty(json.Name, json.Value.GetDecimal().ToString(System.Globalization.CultureInfo.InvariantCulture));
                        break;
                    case System.Text.Json.JsonValueKind.True:
                    case System.Text.Json.JsonValueKind.False:
                        // bool.ToString gives "True" or "False" with a capital first letter.
                        response.SetProperty(json.Name, json.Value.GetBoolean().ToString());
                        break;
                    default:
                        // Null, array and object values are skipped and set no property.
                        break;
                }
            }

            return response;
        }
    }
}
