/*
 * Turns any error the response reports into an AuthorizationClientException before the base
 * implementation runs; it tests IsError rather than one specific error code.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class UnexpectedErrorHandler : MessageHandler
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

            // Runs before base, so when it throws the base implementation is skipped.
            ThrowOnError(context);
            return base.HandleAsync(context, cancellationToken);
        }

        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Without both a request and a response there is nothing to check.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // Lacking a server description, the message quotes the error code; a response error of
            // invalid_token gives "Unexpected Error: invalid_token".
            if (string.IsNullOrEmpty(description) == true)
            {
                var error = context.Response.GetError();
                description = $"Unexpected Error: {error}";
            }

            // The response's error URI goes into HelpLink.
            throw new AuthorizationClientException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
