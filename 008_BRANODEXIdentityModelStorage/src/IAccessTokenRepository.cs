/*
 * Declares storage for access tokens keyed by authority, client id and scope, where Count, Get and
 * Remove each narrow from authority alone to all three keys; mutating methods return
 * IAccessTokenRepository, allowing chained calls.
 */
using System.Collections.Generic;

namespace BRANODEX.IdentityModel.Storage
{
    public interface IAccessTokenRepository
    {
        int Count(string authority);
        int Count(string authority, string clientId);
        int Count(string authority, string clientId, string scope);

        IEnumerable<IAccessToken> Get(string authority);
        IEnumerable<IAccessToken> Get(string authority, string clientId);
        /// <summary>
        /// Only the three-key lookup returns a single token.
        /// </summary>
        IAccessToken Get(string authority, string clientId, string scope);

        IAccessTokenRepository AddOrUpdate(IAccessToken accessToken);

        IAccessTokenRepository Remove(string authority);
        IAccessTokenRepository Remove(string authority, string clientId);
        IAccessTokenRepository Remove(string authority, string clientId, string scope);

        IAccessTokenRepository Clear();
        
    }
    
}
