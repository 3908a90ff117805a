/*
 * Reads and writes the grant_type query parameter of a request. The helpers for authorization
 * codes and refresh tokens build on these three methods.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class GrantTypeExtensions
    {
        public static bool HasGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("grant_type");
        }

        public static string GetGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (!request.HasGrantType())
            {
                // Returning null here protects the FirstOrDefault below, because GetQueryParameter
                // returns null, not an empty list, for a missing key.
                return null;
            }

            return request.GetQueryParameter("grant_type")
                          .FirstOrDefault();
        }

        public static IRequestMessage SetGrantType(this IRequestMessage request, string grantType)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Null and empty are both rejected, so a request never carries a blank grant type.
            if (string.IsNullOrEmpty(grantType))
            {
                throw new ArgumentNullException(nameof(grantType));
            }

            return request.SetQueryParameter("grant_type", grantType);
        }
    }
}
