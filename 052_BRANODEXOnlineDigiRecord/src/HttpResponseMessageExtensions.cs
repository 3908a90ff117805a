/*
 * Classifies HTTP responses by status code: 422, a 301 or 302 redirect, or such a redirect that
 * also has a Location header to follow. CanHandleRedirectResponse builds on IsRedirectResponse.
 */
using System;
using System.Net;
using System.Net.Http;

namespace BRANODEX.Online.DigiRecord
{
    internal static class HttpResponseMessageExtensions
    {
        public static bool IsUnprocessableEntityResponse(this HttpResponseMessage response)
        {
            if (response == null) throw new ArgumentNullException(nameof(response));

            return response.StatusCode == ((HttpStatusCode)422);
        }

        public static bool IsRedirectResponse(this HttpResponseMessage response)
        {
            if (response == null) throw new ArgumentNullException(nameof(response));

            // Only 302 and 301 count as redirects; 303, 307 and 308 return false.
            return response.StatusCode == HttpStatusCode.Found
                || response.StatusCode == HttpStatusCode.MovedPermanently;
        }

        public static bool CanHandleRedirectResponse(this HttpResponseMessage response)
        {
            if (response == null) throw new ArgumentNullException(nameof(response));

            // A 302 without a Location header returns false, since there is no target to follow.
            return IsRedirectResponse(response) == true
                && response.Headers.Location != null;
        }
    }
}
