/*
 * Answers a CountAccessTokenRequestMessage by counting the stored tokens that pass the request's
 * filter, but only when no earlier handler has set a response. Handle and HandleAsync compute the
 * count synchronously, store it as the response and then hand the context to the base handler. Its
 * filter rules match GetAccessTokenHandler's, so a count equals the number of tokens a Get with
 * the same filter returns.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class CountAccessTokenHandler : MessageHandler
    {
        public CountAccessTokenHandler(ICollection<IAccessToken> accessTokens)
        {
            AccessTokens = accessTokens ?? throw new ArgumentNullException(nameof(accessTokens));
        }

        protected virtual ICollection<IAccessToken> AccessTokens { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // An existing response means another handler answered, so counting is skipped and the
            // context is only forwarded.
            if (context.Response == null)
            {
                var accessTokenRequest = context.Request as CountAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    var accessTokenResponse = GetAccessTokenCount(accessTokenRequest);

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
                var accessTokenRequest = context.Request as CountAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    var accessTokenResponse = GetAccessTokenCount(accessTokenRequest);

                    context.SetResponse(accessTokenResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private CountAccessTokenResponseMessage GetAccessTokenCount(CountAccessTokenRequestMessage accessTokenRequest)
        {
            if (accessTokenRequest == null)
            {
                throw new ArgumentNullException(nameof(accessTokenRequest));
            }

            // Authority is always tested. Client id is tested only when non-empty, and scope only
            // when non-null. For example, with three tokens where two pass IsAuthority and one of
            // those also passes IsClientId, a request without a client id gives 2 and one with it
            // gives 1.
            var count = AccessTokens.Count(accessToken =>
            {
                return accessToken.IsAuthority(accessTokenRequest.Authority) &&
                    (String.IsNullOrEmpty(accessTokenRequest.ClientId) || accessToken.IsClientId(accessTokenRequest.ClientId)) &&
                    (accessTokenRequest.Scope == null || accessToken.ContainsScope(accessTokenRequest.Scope));
            });

            // A count of zero is still a response, so "none match" can be told apart from "no
            // reply".
            return new CountAccessTokenResponseMessage
            {
                Count = count
            };
        }
    }
}
