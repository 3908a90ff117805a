/*
 * Extension methods that let message handlers match stored access tokens against request filters,
 * convert them and refresh them. Authority, client id and scope are all compared
 * case-insensitively with the invariant culture. Every method throws only when the token itself is
 * null. Map gives back the stored object itself when it is already an AccessToken, so callers see
 * and change that same instance. Update overwrites a token's credential fields in place.
 */
using System;
using System.Linq;

namespace BRANODEX.IdentityModel.Storage
{
    public static class AccessTokenExtensions
    {
        /// <summary>
        /// An empty or null filter never matches, so a request without an authority selects no
        /// tokens.
        /// </summary>
        public static bool IsAuthority(this IAccessToken accessToken, string value)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            if (string.IsNullOrEmpty(value))
            {
                return false;
            }

            return accessToken.Authority.Equals(value, StringComparison.InvariantCultureIgnoreCase);
        }

        public static bool IsClientId(this IAccessToken accessToken, string value)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            if (string.IsNullOrEmpty(value))
            {
                return false;
            }

            return accessToken.ClientId.Equals(value, StringComparison.InvariantCultureIgnoreCase);
        }

        /// <summary>
        /// True only when both scopes parse to the same entry sequence, compared case-insensitively
        /// and in the order Scope.Parse yields them; a token with more or fewer entries than value
        /// does not match.
        /// </summary>
        public static bool IsScope(this IAccessToken accessToken, string value)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            var accessTokenScope = Scope.Parse(accessToken.Scope);

            var scope = Scope.Parse(value);

            return accessTokenScope.Tokens.SequenceEqual(scope.Tokens, StringComparer.InvariantCultureIgnoreCase);
        }

        public static bool ContainsScope(this IAccessToken accessToken, string value)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            // An empty request asks for no scope entries, so it counts as contained in any token
            // without parsing.
            if (value == string.Empty)
            {
                return true;
            }

            var accessTokenScope = Scope.Parse(accessToken.Scope);

            var scope = Scope.Parse(value);

            // Every requested entry must appear somewhere in the token's scope, in any order: with
            // token entries openid and profile, a request for PROFILE passes and one for email
            // fails.
            foreach (var item in scope.Tokens)
            {
                if (!accessTokenScope.Tokens.Contains(item, StringComparer.InvariantCultureIgnoreCase))
                {
                    return false;
                }
            }

            return true;
        }

        public static AccessToken Map(this IAccessToken accessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            // An AccessToken is returned as is rather than copied, so changes to the result reach
            // the stored token.
            var storageAccessToken = accessToken as AccessToken;

            if (storageAccessToken != null)
            {
                return storageAccessToken;
            }
            else
            {
                return new AccessToken()
                {
                    Authority = accessToken.Authority,
                    ClientId = accessToken.ClientId,
                    Scope = accessToken.Scope,
                    Value = accessToken.Value,
                    ExpiresOn = accessToken.ExpiresOn,
                    RefreshToken = accessToken.RefreshToken,
                    IdToken = accessToken.IdToken
                };
            }
        }

        public static IAccessToken Update(this IAccessToken accessToken, IAccessToken newAccessToken)
        {
            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            if (newAccessToken == null)
            {
                throw new ArgumentNullException(nameof(newAccessToken));
            }

            // Only the issued credentials are replaced; Authority, ClientId and Scope stay, so the
            // token still matches the same filters afterwards.
            accessToken.Value = newAccessToken.Value;
            accessToken.ExpiresOn = newAccessToken.ExpiresOn;
            accessToken.RefreshToken = newAccessToken.RefreshToken;
            accessToken.IdToken = newAccessToken.IdToken;

            return accessToken;
        }
    }
}
