/*
 * Builds a ClaimsPrincipal from the claims of an access token's id token.
 * JwtSecurityTokenHandler.ReadToken only parses the token; it does not check the signature or
 * lifetime.
 */
using System;
using System.Collections.Generic;
using System.IdentityModel.Tokens.Jwt;
using System.Linq;
using System.Security.Claims;


namespace BRANODEX.IdentityModel.JsonWebToken
{
    public static class JsonWebTokenMapper
    {
        public static ClaimsPrincipal ToClaimsPrincipal(this IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException("accessToken");
            }

            // The identity uses "oidc" as its authentication type and the short claim types "name"
            // and "role", so Identity.Name and IsInRole look at those JWT claim names.
            return new ClaimsPrincipal(new ClaimsIdentity(GetIdTokenClaims(accessToken).ToArray(),
                "oidc", "name", "role"));
        }

        /// <summary>
        /// This is a lazy iterator, so the null check runs only when enumeration starts, not at the
        /// call. An id token that cannot be read as a JWT yields no claims instead of throwing.
        /// </summary>
        public static IEnumerable<Claim> GetIdTokenClaims(this IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException("accessToken");
            }

            var handler = new JwtSecurityTokenHandler();
            if (handler.CanReadToken(accessToken.IdToken))
            {
                if (handler.ReadToken(accessToken.IdToken) is JwtSecurityToken token)
                {
                    foreach (var claim in token.Claims)
                    {
                        yield return claim;
                    }
                }
            }
        }
    }
}
