/*
 * Navigates a WPF WebView2 control to a request's URI and sends the request's own headers with it.
 * SendRequest builds a GET resource request through the control's environment, copies each header
 * onto it and passes it to the core navigation call. The control's CoreWebView2 must therefore
 * already be initialized before this is called.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Web.WebView2.Core;
using Microsoft.Web.WebView2.Wpf;

namespace BRANODEX.IdentityModel
{
    public static class WebView2Extensions
    {
        public static void SendRequest(this WebView2 webView, IRequestMessage request)
        {
            if (webView == null)
            {
                throw new ArgumentNullException(nameof(webView));
            }
            // CreateWebResourceRequest also rejects a null request, so that check happens before
            // any navigation.
            var webResourceRequest = CreateWebResourceRequest(webView, request);

            // Source: https://github.com/MicrosoftEdge/WebView2Feedback/issues/647#issuecomment-761630832
            webView.CoreWebView2.NavigateWithWebResourceRequest(webResourceRequest);
        }

        private static CoreWebView2WebResourceRequest CreateWebResourceRequest(this WebView2 webView, IRequestMessage request)
        {
            if (webView == null)
            {
                throw new ArgumentNullException(nameof(webView));
            }
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // The method is always GET with no body and no header string; headers are applied
            // afterwards from the dictionary.
            var webResourceRequest = webView.CoreWebView2.Environment.CreateWebResourceRequest(request.Uri.AbsoluteUri, "GET", null, null);
            webResourceRequest.SetHeaders(request.Headers);

            return webResourceRequest;
        }

        // Source: https://github.com/MicrosoftEdge/WebView2Feedback/issues/191#issuecomment-1127577706
        private static void SetHeaders(this CoreWebView2WebResourceRequest webResourceRequest, IDictionary<string, IEnumerable<string>> headers)
        {
            if (webResourceRequest == null)
            {
                throw new ArgumentNullException(nameof(webResourceRequest));
            }
            if (headers == null)
            {
               throw new ArgumentNullException(nameof(headers));
            }

            // Each dictionary entry becomes one header; SetHeader below merges the several values
            // of an entry into one.
            foreach (var header in headers)
            {
                webResourceRequest.Headers.SetHeader(header.Key, header.Value);
            }
        }

        private static void SetHeader(this CoreWebView2HttpRequestHeaders httpRequestHeaders, string name, IEnumerable<string> values)
        {
            if (httpRequestHeaders == null)
            {
                throw new ArgumentNullException(nameof(httpRequestHeaders));
            }
            if (name == null)
            {
               throw new ArgumentNullException(nameof(name));
            }
            if (values == null)
            {
               throw new ArgumentNullException(nameof(values));
            }

            // Several values become one comma-separated value: for example, values "a" and "b"
            // give "a,b", and an empty sequence gives an empty string.
            var value = string.Join(",", values);
            httpRequestHeaders.SetHeader(name, value);
        }
    }
}
