/*
 * Converts an access-denied error in the context's response into an AccessDeniedException,
 * checking before the context is passed to the base implementation in both Handle and HandleAsync.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class AccessDeniedHandler : MessageHandler
    {
        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            ThrowOnError(context);
            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            ThrowOnError(context);
            return base.HandleAsync(context, cancellationToken);
        }

        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // With no request or no response there is nothing to inspect, so running before a
            // response exists does nothing.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsAccessDeniedError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // A null or empty description from the server falls back to the fixed text "Access
            // Denied".
            if (string.IsNullOrEmpty(description) == true)
            {
                description = "Access Denied";
            }

            // The response's error URI rides along in HelpLink, so callers can read it from the
            // caught exception.
            throw new AccessDeniedException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
