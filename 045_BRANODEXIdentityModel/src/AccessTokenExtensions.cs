/*
 * Answers whether an access token carries a refresh token and so can be refreshed; only a null
 * refresh token counts as absent, so an empty string still counts as present.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static class AccessTokenExtensions
    {
        public static bool HasRefreshToken(this IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            return accessToken.RefreshToken != null;
        }
        
        /// <summary>
        /// Gives the same answer as HasRefreshToken: the token's expiry is not checked, and neither
        /// is whether the refresh token is empty.
        /// </summary>
        public static bool CanRefresh(this IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            return accessToken.HasRefreshToken();
        }
    }
}
