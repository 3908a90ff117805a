/*
 * Reads and writes the "clientkey" query parameter on an identity request message, which is how
 * SnelStartAuthorizationClient passes the stored key to the token endpoint.
 */
using System;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public static class ClientKeyExtensions
    {
        public static bool HasClientKey(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("clientkey");
        }

        public static IRequestMessage SetClientKey(this IRequestMessage request, string clientKey)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // An empty key is rejected as well as a null one, so a blank setting never reaches the
            // request.
            if (string.IsNullOrEmpty(clientKey))
            {
                throw new ArgumentNullException(nameof(clientKey));
            }

            return request.SetQueryParameter("clientkey", clientKey);
        }
    }
}
