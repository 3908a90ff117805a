/*
 * Handles the refresh token grant on requests, using two query parameters: the "refresh_token"
 * grant type and the refresh_token parameter that holds the token itself. The HasRefreshToken
 * overload here and the one for access tokens are told apart by the type they extend.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class RefreshTokenExtensions
    {
        public static bool HasRefreshTokenGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            
            // Compares the first grant_type value exactly; a request without a grant type gives
            // null and therefore false.
            return request.GetGrantType() == "refresh_token";
        }

        public static IRequestMessage SetRefreshTokenGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            request.SetGrantType("refresh_token");

            return request;
        }

        public static bool HasRefreshToken(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("refresh_token");
        }

        public static IRequestMessage SetRefreshToken(this IRequestMessage request, string refreshToken)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Empty text is rejected as well as null, so the parameter is never added blank.
            if (string.IsNullOrEmpty(refreshToken))
            {
                throw new ArgumentNullException(nameof(refreshToken));
            }
            return request.SetQueryParameter("refresh_token", refreshToken);
        }

        public static string GetRefreshToken(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Tests the key directly, the same check that HasRefreshToken makes. An absent key
            // returns null, because GetQueryParameter would return null and FirstOrDefault would
            // then throw.
            if (!request.HasQueryParameter("refresh_token"))
            {
                return null;
            }

            return request.GetQueryParameter("refresh_token")
                          .FirstOrDefault();
        }
    }
}
