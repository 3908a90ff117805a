using System;
using System.Net;
using System.Net.Http;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides useful extensions to <c>HttpResponseMessage</c>.
    /// </summary>
    internal static class HttpResponseMessageExtensions
    {
        /// <summary>
        /// Determines whether the <see cref="HttpResponseMessage"/> indicates
        /// that the HTTP-request was unsuccessful consequent to the inability to process entities.
        /// </summary>
        /// <param name="response">The instance of <c>HttpResponseMessage</c> to check.</param>
        /// <returns><c>true</c> if the http-response indicates failure to progress entities;
        /// otherwise, <c>false</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="response"/> is null.</exception>
        public static bool IsUnprocessableEntityResponse(this HttpResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Status 422 has no named member in HttpStatusCode on .NET Framework, so the number is
            // cast directly.
            return response.StatusCode == (HttpStatusCode) 422;
        }

        /// <summary>
        /// Determines whether the <see cref="HttpResponseMessage"/> is a redirect response.
        /// </summary>
        /// <param name="response">The instance of <c>HttpResponseMessage</c> to check.</param>
        /// <returns><c>true</c> if the http-response is a redirect;
        /// otherwise, <c>false</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="response"/> is null.</exception>
        public static bool IsRedirectResponse(this HttpResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Only 302 and 301 count as redirects here; 303, 307 and 308 are passed through as
            // ordinary responses.
            return response.StatusCode == HttpStatusCode.Found ||
                response.StatusCode == HttpStatusCode.MovedPermanently;
        }

        /// <summary>
        /// Determines whether the <see cref="HttpResponseMessage"/> is appropriate to
        /// handle fir further HTTP-calls.
        /// </summary>
        /// <param name="response">The instance of <c>HttpResponseMessage</c> to check.</param>
        /// <returns><c>true</c> if the http-response should be handled with a subsequent HTTP-call;
        /// otherwise, <c>false</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="response"/> is null.</exception>
        public static bool CanHandleRedirectResponse(this HttpResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // A redirect without a Location header has nowhere to go, so it is returned to the
            // caller unchanged.
            return response.IsRedirectResponse() && response.Headers.Location != null;
        }
    }
}
