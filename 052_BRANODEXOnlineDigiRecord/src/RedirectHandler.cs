using System;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.Online.DigiRecord
{
    /// <summary>
    /// Follows one 301/302 redirect itself (the primary handler does not), as a GET, carrying the
    /// Authorization header only to the same host and port.
    /// </summary>
    internal class RedirectHandler : DelegatingHandler
    {
        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            HttpResponseMessage response = await base.SendAsync(request, cancellationToken);
            if (!response.CanHandleRedirectResponse())
            {
                return response;
            }

            var location = response.Headers.Location;
            var redirectRequest = new HttpRequestMessage(HttpMethod.Get, location.IsAbsoluteUri ? location : new Uri(request.RequestUri, location));
            if (string.Equals(request.RequestUri.Authority, redirectRequest.RequestUri.Authority, StringComparison.OrdinalIgnoreCase))
            {
                redirectRequest.Headers.Authorization = request.Headers.Authorization;
            }

            response.Dispose();
            return await base.SendAsync(redirectRequest, cancellationToken);
        }
    }
}
