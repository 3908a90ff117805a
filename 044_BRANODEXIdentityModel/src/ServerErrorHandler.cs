/*
 * Raises ServerErrorException when the context's response is a server error, before the base
 * implementation sees the context, in both Handle and HandleAsync.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class ServerErrorHandler : MessageHandler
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
            // The throw happens synchronously from HandleAsync, since it is not an async method,
            // rather than as a faulted task.
            return base.HandleAsync(context, cancellationToken);
        }

        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Skips the check until both request and response are present.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsServerError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // An absent or empty server description falls back to "Server Error".
            if (string.IsNullOrEmpty(description) == true)
            {
                description = "Server Error";
            }

            // The response's error URI is carried in HelpLink.
            throw new ServerErrorException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
