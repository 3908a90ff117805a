/*
 * Deletes stored access tokens that match a RemoveAccessTokenRequestMessage and answers with an
 * empty RemoveAccessTokenResponseMessage. It acts only when no response has been set yet. The
 * removal changes the shared token collection directly, and the context is always passed on to the
 * base handler afterwards.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveAccessTokenHandler : MessageHandler
    {
        public RemoveAccessTokenHandler(ICollection<IAccessToken> accessTokens)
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
                if (context.Request is RemoveAccessTokenRequestMessage accessTokenRequest)
                {
                    RemoveAccessTokens(accessTokenRequest);

                    var accessTokenResponse = new RemoveAccessTokenResponseMessage();

                    context.SetResponse(accessTokenResponse);
                }
            }

            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                if (context.Request is RemoveAccessTokenRequestMessage accessTokenRequest)
                {
                    RemoveAccessTokens(accessTokenRequest);

                    var accessTokenResponse = new RemoveAccessTokenResponseMessage();

                    context.SetResponse(accessTokenResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private void RemoveAccessTokens(RemoveAccessTokenRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Iterating over a snapshot lets Remove change the collection without breaking the
            // enumeration in progress.
            foreach (var accessToken in AccessTokens.ToList())
            {
                if (accessToken.IsAuthority(request.Authority))
                {
                    // An empty or null ClientId removes tokens of every client under the
                    // authority.
                    if (string.IsNullOrEmpty(request.ClientId) || accessToken.IsClientId(request.ClientId))
                    {
                        // Only a null Scope skips the scope check; an empty string still goes to
                        // IsScope, which needs the token's scope to parse to the same entries. For
                        // example, Authority a.com with ClientId and Scope both null removes every
                        // a.com token.
                        if (request.Scope == null || accessToken.IsScope(request.Scope))
                        {
                            AccessTokens.Remove(accessToken);
                        }
                    }
                }
            }
        }
    }
}
