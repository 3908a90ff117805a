using System;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides handling of redirects by route: CRM system login --> &lt; external login (i.e. AD) &gt; -->
    /// CRM system login route.
    /// </summary>
    /// <seealso cref="DelegatingHandler"/>
    internal class RedirectHandler : DelegatingHandler
    {
        /// <summary>
        /// Performs processing of an HTTP-response.
        /// </summary>
        /// <param name="request">The HTTP request.</param>
        /// <returns>Resulting HTTP response.</returns>
       protected async override Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            // The primary handler is registered with AllowAutoRedirect off, so redirects reach
            // this handler instead of being followed automatically.
            HttpResponseMessage response = await base.SendAsync(request, cancellationToken);
            if (!response.CanHandleRedirectResponse())
            {
                return response;
            }

            // Only one redirect is followed; if the second response is itself a redirect it is
            // returned to the caller as it is.
            HttpRequestMessage redirectRequest;
            if (response.Headers.Location.IsAbsoluteUri)
            {
                // The redirect is always sent as GET, whatever the method of the original request,
                // and without its body.
                redirectRequest = new HttpRequestMessage(HttpMethod.Get, response.Headers.Location);
            }
            else
            {
                Uri requestUri = request.RequestUri;
                var absoluteUri = new Uri(string.Format("{0}{1}{2}{3}",
                    requestUri.Scheme, Uri.SchemeDelimiter, requestUri.Authority, response.Headers.Location));
                redirectRequest = new HttpRequestMessage(HttpMethod.Get, absoluteUri);
            }

            // Authorization is carried over only to the same host and port, so the token is not
            // sent to the external login host.
            if (string.Equals(request.RequestUri.Authority, redirectRequest.RequestUri.Authority,
                StringComparison.OrdinalIgnoreCase))
            {
                redirectRequest.Headers.Authorization = request.Headers.Authorization;
            }

            response = await base.SendAsync(redirectRequest, cancellationToken);
            return response;
        }
    }
}
