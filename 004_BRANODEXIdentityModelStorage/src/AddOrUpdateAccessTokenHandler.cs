/*
 * Upserts an access token into a shared token collection when the context carries an
 * AddOrUpdateAccessTokenRequestMessage and no earlier handler has answered. Handle and HandleAsync
 * do the same synchronous work and set an empty response to mark the request handled. Both then
 * always pass the context on to the base handler. A token already stored under the same authority,
 * client id and scope is updated in place, so the collection does not gain a second entry for it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

using BRANODEX.IdentityModel;

namespace BRANODEX.IdentityModel.Storage
{
    public class AddOrUpdateAccessTokenHandler : MessageHandler
    {
        public AddOrUpdateAccessTokenHandler(ICollection<IAccessToken> accessTokens)
        {
            AccessTokens = accessTokens ?? throw new ArgumentNullException(nameof(accessTokens));
        }

        protected ICollection<IAccessToken> AccessTokens { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // A response that is already set means an earlier handler answered. This handler then
            // does nothing but still forwards the context.
            if (context.Response == null)
            {
                var accessTokenRequest = context.Request as AddOrUpdateAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    AddOrUpdateAccessToken(accessTokenRequest);

                    var accessTokenResponse = new AddOrUpdateAccessTokenResponseMessage();

                    // The empty response is what marks the request handled for the rest of the
                    // chain.
                    context.SetResponse(accessTokenResponse);
                }
            }

            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                var accessTokenRequest = context.Request as AddOrUpdateAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    AddOrUpdateAccessToken(accessTokenRequest);

                    var accessTokenResponse = new AddOrUpdateAccessTokenResponseMessage();

                    context.SetResponse(accessTokenResponse);
                }
            }

            // The store update finishes before the base task is returned, so nothing here runs
            // asynchronously.
            return base.HandleAsync(context, cancellationToken);
        }

        private void AddOrUpdateAccessToken(AddOrUpdateAccessTokenRequestMessage accessTokenRequest)
        {
            if (accessTokenRequest == null)
            {
                throw new ArgumentNullException(nameof(accessTokenRequest));
            }

            // Matching here uses IsScope, while Count and Get use ContainsScope. The key this
            // handler updates by is therefore not the same test those handlers filter with.
            var token = AccessTokens.FirstOrDefault(t =>
            {
                return t.IsAuthority(accessTokenRequest.AccessToken.Authority) &&
                    t.IsClientId(accessTokenRequest.AccessToken.ClientId) &&
                    t.IsScope(accessTokenRequest.AccessToken.Scope);
            });

            // Update changes the stored object, so the collection itself is untouched. Only a key
            // with no match calls Add.
            if (token != null)
            {
                token.Update(accessTokenRequest.AccessToken);
            }
            else
            {
                AccessTokens.Add(accessTokenRequest.AccessToken);
            }
        }
    }
}
