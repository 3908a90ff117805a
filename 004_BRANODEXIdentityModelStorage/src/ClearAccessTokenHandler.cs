/*
 * Empties the shared access-token collection when the context carries a
 * ClearAccessTokenRequestMessage and no earlier handler has answered. It then marks the request
 * done with an empty response. Handle and HandleAsync run the same steps synchronously, and both
 * forward the context to the base handler afterwards, whether they handled it or not.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

using BRANODEX.IdentityModel;

namespace BRANODEX.IdentityModel.Storage
{
    public class ClearAccessTokenHandler : MessageHandler
    {
        public ClearAccessTokenHandler(ICollection<IAccessToken> accessTokens)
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

            if (context.Response == null)
            {
                // The pattern variable is never read. The type test alone selects this request,
                // which carries no data.
                if (context.Request is ClearAccessTokenRequestMessage accessTokenRequest)
                {
                    RemoveAllAccessTokens();

                    var accessTokenResponse = new ClearAccessTokenResponseMessage();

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
                if (context.Request is ClearAccessTokenRequestMessage accessTokenRequest)
                {
                    RemoveAllAccessTokens();

                    var accessTokenResponse = new ClearAccessTokenResponseMessage();

                    context.SetResponse(accessTokenResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private void RemoveAllAccessTokens()
        {
            // With AccessTokenCollection this takes items until the bag is empty, so tokens
            // another thread adds meanwhile are removed as well.
            AccessTokens.Clear();
        }
    }
}
