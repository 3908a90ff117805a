/*
 * Manages the user's OpenID Connect session for the one authority, client ID and scope given in
 * the options, which key every lookup in the token repository. RefreshExpiredToken keeps a stored
 * token usable: it renews an expired token through the authorization client or deletes it when it
 * cannot be renewed. GetAccessToken falls back to Login when nothing usable is stored, while
 * GetClaimsPrincipal returns null in that case. SignOut removes the stored token, ends the server
 * session with the ID token and clears the authority's cookies.
 */
using System;
using System.Collections.Generic;
using System.Security.Claims;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.JsonWebToken;
using BRANODEX.IdentityModel.Storage;

namespace BRANODEX.Online.DigiRecord
{
    internal class AuthorizationAccessor : IAuthorizationAccessor
    {
        private readonly IAuthorizationClient _authorizationClient;
        private readonly IAccessTokenRepository _accessTokenRepository;
        private readonly ICookieRepository _cookieRepository;

        private readonly AuthorizationAccessorOptions _options;

        public AuthorizationAccessor(IAuthorizationClient authorizationClient,
            IAccessTokenRepository accessTokenRepository,
            ICookieRepository cookieRepository,
            AuthorizationAccessorOptions options)
        {
            _authorizationClient = authorizationClient ?? throw new ArgumentNullException(nameof(authorizationClient));
            _accessTokenRepository = accessTokenRepository ?? throw new ArgumentNullException(nameof(accessTokenRepository));
            _cookieRepository = cookieRepository ?? throw new ArgumentNullException(nameof(cookieRepository));
            _options = options ?? throw new ArgumentNullException(nameof(options));
        }

        /// <summary>
        /// Returns null when no token is stored or when the stored one has expired and cannot be
        /// refreshed.
        /// </summary>
        public ClaimsPrincipal GetClaimsPrincipal()
        {
            var accessToken = _accessTokenRepository.Get(_options.Authority, _options.ClientId, _options.Scope);
            if (accessToken is null)
            {
                return null;
            }

            accessToken = RefreshExpiredToken(accessToken);
            if (accessToken is null)
            {
                return null;
            }

            return CreateClaimsPrincipal(accessToken);
        }

        /// <summary>
        /// ID token claims are added first and win: a user-info claim whose type already appeared,
        /// compared case-insensitively, is dropped, so "name" from the ID token hides "Name" from
        /// user info. Only the first claim of each type is kept, so several role claims become one.
        /// User info is fetched on every call.
        /// </summary>
        private ClaimsPrincipal CreateClaimsPrincipal(IAccessToken accessToken)
        {
            var claims = new Dictionary<string, Claim>(StringComparer.OrdinalIgnoreCase);
            foreach (var claim in JsonWebTokenMapper.GetIdTokenClaims(accessToken))
            {
                if (!claims.ContainsKey(claim.Type))
                {
                    claims.Add(claim.Type, claim);
                }
            }

            foreach (var claim in _authorizationClient.GetUserInformation(accessToken.Value).Claims)
            {
                if (!claims.ContainsKey(claim.Type))
                {
                    claims.Add(claim.Type, claim);
                }
            }

            // "oidc" as the authentication type makes IsAuthenticated true; "name" and "role" set
            // which claim types back Identity.Name and IsInRole.
            var identity = new ClaimsIdentity(claims.Values, "oidc", "name", "role");
            return new ClaimsPrincipal(identity);
        }

        /// <summary>
        /// The token is discarded; the call only makes sure one is stored, logging in when needed.
        /// </summary>
        public void SignIn()
        {
            GetAccessToken();
        }

        public IAccessToken GetAccessToken()
        {
            var accessToken = _accessTokenRepository.Get(_options.Authority, _options.ClientId, _options.Scope);
            if (accessToken is not null)
            {
                accessToken = RefreshExpiredToken(accessToken);
                if (accessToken is not null)
                {
                    return accessToken;
                }
            }

            // Reached both when nothing is stored and when refresh failed; saving the new token
            // lets later calls find it.
            accessToken = _authorizationClient.Login(_options.Scope);
            _accessTokenRepository.AddOrUpdate(accessToken);
            return accessToken;
        }
        public void SignOut()
        {
            // With no stored token, SignOut returns at once, leaving cookies and the server
            // session untouched.
            var accessToken = _accessTokenRepository.Get(_options.Authority, _options.ClientId, _options.Scope);
            if (accessToken is null)
            {
                return;
            }

            // The local token is removed before EndSession, so it is gone even if ending the
            // session throws.
            _accessTokenRepository.Remove(_options.Authority, _options.ClientId, _options.Scope);
            _authorizationClient.EndSession(accessToken.IdToken);
            _cookieRepository.Remove(_options.Authority);
        }

        /// <summary>
        /// Returns the same token while it is valid, or a renewed token that is also saved. It
        /// returns null, after deleting the stored entry, when there is no refresh token or the
        /// server answers with InvalidGrantException; any other exception from RefreshToken
        /// propagates.
        /// </summary>
        private IAccessToken RefreshExpiredToken(IAccessToken accessToken)
        {
            if (accessToken is null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            if (!accessToken.IsExpired())
            {
                return accessToken;
            }

            if (!accessToken.HasRefreshToken())
            {
                _accessTokenRepository.Remove(accessToken.Authority, accessToken.ClientId, accessToken.Scope);
                return null;
            }

            try
            {
                // If RefreshToken throws, this assignment never happens, so the catch block still
                // removes the entry under the old token's keys.
                accessToken = _authorizationClient.RefreshToken(accessToken.RefreshToken);
                if (accessToken is not null)
                {
                    _accessTokenRepository.AddOrUpdate(accessToken);
                }

                return accessToken;
            }
            catch (InvalidGrantException)
            {
                _accessTokenRepository.Remove(accessToken.Authority, accessToken.ClientId, accessToken.Scope);
                return null;
            }
        }
    }
}
