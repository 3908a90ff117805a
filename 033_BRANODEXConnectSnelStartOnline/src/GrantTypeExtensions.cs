/*
 * Tests and sets the "clientkey" grant type on a request message. ClientKeyTokenHandler only acts
 * on requests that pass HasClientKeyGrantType, and SnelStartAuthorizationClient sets the grant
 * type when building token requests.
 */
using System;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public static class GrantTypeExtensions
    {
        public static bool HasClientKeyGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.GetGrantType() == "clientkey";
        }

        public static IRequestMessage SetClientKeyGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.SetGrantType("clientkey");
        }
    }
}
