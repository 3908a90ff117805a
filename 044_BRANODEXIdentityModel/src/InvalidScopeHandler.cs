/*
 * Raises InvalidScopeException when the context's response carries an invalid-scope error, before
 * the base implementation handles the context.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class InvalidScopeHandler : MessageHandler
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

            // Needs both a request and a response; either one missing lets the context pass
            // untouched.
            if (context.Request == null || context.Response == null)
            {
                return;
            }

            if (context.Response.IsInvalidScopeError() == false)
            {
                return;
            }

            var description = context.Response.GetErrorDescription();

            // Without a server description the message quotes the scope taken from the request,
            // not the response; a request scope of "openid profile" gives "Invalid DefaultScope:
            // openid profile".
            if (string.IsNullOrEmpty(description) == true)
            {
                var scope = context.Request.GetScope();
                description = $"Invalid DefaultScope: {scope}";
            }

            // The error URI from the response is attached as HelpLink.
            throw new InvalidScopeException(description) { HelpLink = context.Response.GetErrorUri() };
        }
    }
}
