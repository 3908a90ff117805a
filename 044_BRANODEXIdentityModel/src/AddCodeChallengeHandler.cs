/*
 * Puts a PKCE code challenge and its method onto an outgoing authorization-code request that has
 * none, taking both from the injected provider, then passes the context to the base
 * implementation. Handle and HandleAsync run the same step first.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class AddCodeChallengeHandler : MessageHandler
    {
        public AddCodeChallengeHandler(IProofKeyForCodeExchangeProvider provider)
        {
            Provider = provider ?? throw new ArgumentNullException(nameof(provider));
        }

        protected IProofKeyForCodeExchangeProvider Provider { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            AddCodeChallenge(context);
            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            AddCodeChallenge(context);
            return base.HandleAsync(context, cancellationToken);
        }

        private void AddCodeChallenge(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Acts only before a response exists, and only when the request asks for an
            // authorization code without already carrying a challenge, so a challenge set by the
            // caller is kept.
            if (context.Response == null && 
                context.Request != null && 
                context.Request.HasAuthorizationCodeResponseType() == true && 
                context.Request.HasCodeChallenge() == false)
            {
                // ProofKeyForCodeExchangeProvider caches its pair, so a verifier later added by
                // AddCodeVerifierHandler from the same provider matches this challenge.
                var proofKeyForCodeExchange = Provider.GetProofKeyForCodeExchange();

                context.Request.SetCodeChallenge(proofKeyForCodeExchange.CodeChallenge);
                context.Request.SetCodeChallengeMethod(proofKeyForCodeExchange.CodeChallengeMethod);
            }
        }
    }
}
