/*
 * Acts as a chain link that turns the token endpoint's malformed client key error into an
 * UnsupportedGrantTypeException; every other context goes to the base handler unchanged.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class InvalidClientKeyHandler : MessageHandler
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

            // Because this method is not async, the exception is thrown directly from the call
            // rather than carried in the returned Task.
            ThrowOnError(context);

            return base.HandleAsync(context, cancellationToken);
        }

        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Without both a request and a response there is nothing to check, so the method
            // returns and the context is passed on.
            if (context.Request == null || context.Response == null || !context.Response.IsInvalidClientKeyError())
            {
                return;
            }

            throw new UnsupportedGrantTypeException("Invalid Client Key");
        }
    }
}
