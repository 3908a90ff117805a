using System;

namespace BRANODEX.IdentityModel.Storage
{
    /// <summary>
    /// Stores a token under the authority and client id it was issued for.
    /// </summary>
    public static class AccessTokenRepositoryExtensions
    {
        public static IAccessTokenRepository Add(this IAccessTokenRepository repository, IAccessToken accessToken, string authority, string clientId)
        {
            if (repository == null)
            {
                throw new ArgumentNullException(nameof(repository));
            }

            if (accessToken == null)
            {
                throw new ArgumentNullException(nameof(accessToken));
            }

            accessToken.Authority = authority;
            accessToken.ClientId = clientId;

            return repository.AddOrUpdate(accessToken);
        }
    }
}
