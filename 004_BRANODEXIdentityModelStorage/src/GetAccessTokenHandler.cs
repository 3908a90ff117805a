/*
 * Answers a GetAccessTokenRequestMessage with the stored tokens that pass its filter, unless an
 * earlier handler has already set a response. Handle and HandleAsync build the reply synchronously
 * and then forward the context to the base handler. The filter is the same as
 * CountAccessTokenHandler's, and every match is converted with Map into the AccessToken type the
 * response carries.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

using BRANODEX.IdentityModel;

namespace BRANODEX.IdentityModel.Storage
{
    public class GetAccessTokenHandler : MessageHandler
    {
        public GetAccessTokenHandler(ICollection<IAccessToken> accessTokens)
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

            // Leaves a response set earlier untouched and only forwards the context.
            if (context.Response == null)
            {
                var accessTokenRequest = context.Request as GetAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    var accessTokenResponse = GetAccessTokens(accessTokenRequest);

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
                var accessTokenRequest = context.Request as GetAccessTokenRequestMessage;

                if (accessTokenRequest != null)
                {
                    var accessTokenResponse = GetAccessTokens(accessTokenRequest);

                    context.SetResponse(accessTokenResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private GetAccessTokenResponseMessage GetAccessTokens(GetAccessTokenRequestMessage accessTokenRequest)
        {
            if (accessTokenRequest == null)
            {
                throw new ArgumentNullException(nameof(accessTokenRequest));
            }

            // Starts empty, so a request that matches nothing gets an empty array rather than
            // null. AccessTokenRepository relies on this when it calls FirstOrDefault.
            var accessTokens = new List<AccessToken>();

            foreach (var accessToken in AccessTokens)
            {
                if (accessToken.IsAuthority(accessTokenRequest.Authority))
                {
                    // An empty client id counts as no filter here. That is why the repository
                    // rejects empty client ids instead of sending them.
                    if (String.IsNullOrEmpty(accessTokenRequest.ClientId) || accessToken.IsClientId(accessTokenRequest.ClientId))
                    {
                        // Only a null scope skips the check. An empty scope is still passed to
                        // ContainsScope.
                        if (accessTokenRequest.Scope == null || accessToken.ContainsScope(accessTokenRequest.Scope))
                        {
                            // Map is needed because the stored items are IAccessToken, while the
                            // response array holds the concrete AccessToken type.
                            accessTokens.Add(accessToken.Map());
                        }
                    }
                }
            }

            // Matches keep the collection's enumeration order, which for the bag-backed
            // AccessTokenCollection is not insertion order.
            return new GetAccessTokenResponseMessage
            {
                AccessTokens = accessTokens.ToArray()
            };
        }
    }
}
