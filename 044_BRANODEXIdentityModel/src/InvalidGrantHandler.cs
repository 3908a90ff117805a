/*
 * Raises InvalidGrantException when the context's response carries an invalid-grant error, before
 * the base implementation handles the context.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class InvalidGrantHandler : MessageHandler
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

            // Until both request and response exist there is nothing to check, so the context is
            // let through unchanged.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsInvalidGrantError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // Without a server description the message names the grant type from the request; a
            // request whose GetGrantType is refresh_token gives "Invalid Grant: refresh_token".
            if (string.IsNullOrEmpty(description) == true)
            {
                var grantType = context.Request.GetGrantType();
                description = $"Invalid Grant: {grantType}";
            }

            // The response's error URI is copied into HelpLink on the exception.
            throw new InvalidGrantException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
