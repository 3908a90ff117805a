/*
 * Adds a PKCE code_verifier to an authorization-code token request that lacks one, using the
 * injected provider, before the base implementation sees the context.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class AddCodeVerifierHandler : MessageHandler
    {
        public AddCodeVerifierHandler(IProofKeyForCodeExchangeProvider provider)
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

            AddCodeVerifier(context);
            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            AddCodeVerifier(context);
            return base.HandleAsync(context, cancellationToken);
        }

        private void AddCodeVerifier(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Skipped once a response is present, for other grant types, and when a verifier is
            // already set, so an explicit verifier wins.
            if (context.Response == null &&
                context.Request != null &&
                context.Request.HasAuthorizationCodeGrantType() == true &&
                context.Request.HasCodeVerifier() == false)
            {
                var proofKeyForCodeExchange = Provider.GetProofKeyForCodeExchange();

                // Only the verifier is used here; it matches an earlier challenge only if the
                // provider hands back the same pair, as ProofKeyForCodeExchangeProvider does after
                // its first call.
                context.Request.SetCodeVerifier(proofKeyForCodeExchange.CodeVerifier);
            }
        }
    }
}
