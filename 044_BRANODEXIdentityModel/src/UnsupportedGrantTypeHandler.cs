/*
 * Raises UnsupportedGrantTypeException when the response carries an unsupported-grant error, ahead
 * of the base implementation, in both Handle and HandleAsync.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class UnsupportedGrantTypeHandler : MessageHandler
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
            // The exception leaves HandleAsync synchronously because the method is not async.
            return base.HandleAsync(context, cancellationToken);
        }

        private static void ThrowOnError(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Returns without action unless both request and response are set.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsUnsupportedGrantError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // Without a server description the message names the grant type taken from the
            // request; a grant type of password gives "Unsupported Grant: password".
            if (string.IsNullOrEmpty(description) == true)
            {
                var grantType = context.Request.GetGrantType();
                description = $"Unsupported Grant: {grantType}";
            }

            // HelpLink carries the error URI from the response.
            throw new UnsupportedGrantTypeException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
