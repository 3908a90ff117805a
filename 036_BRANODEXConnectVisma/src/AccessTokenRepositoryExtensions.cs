/*
 * Looks up a stored access token by three keys: the issuer authority from the factory's identity
 * configuration, and the client id and default scope from its client options. A null repository or
 * factory throws ArgumentNullException before the factory is used.
 */
using System;

using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;

namespace BRANODEX.Connect.Visma
{
    internal static class AccessTokenRepositoryExtensions
    {
        public static IAccessToken GetAccessToken(this IAccessTokenRepository repository, VismaConnectorFactory factory)
        {
            if (repository == null)
            {
                throw new ArgumentNullException(nameof(repository));
            }

            if (factory == null)
            {
                throw new ArgumentNullException(nameof(factory));
            }

            IIdentityModelConfiguration configuration = factory.GetIdentityModelConfiguration();
            AuthorizationClientOptions options = factory.GetClientOptions();

            return repository.Get(configuration.Issuer.Authority, options.ClientId, options.DefaultScope);
        }
    }
}
