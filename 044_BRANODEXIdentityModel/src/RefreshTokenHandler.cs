/*
 * Sends refresh-token grant requests through an invoker built from the context's configuration,
 * stores the reply as the context's response, and then calls the base implementation.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class RefreshTokenHandler : MessageHandler
    {
        public RefreshTokenHandler(IMessageInvokerFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
        }

        protected IMessageInvokerFactory Factory { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // Fires only before any response exists, when a request is present and its grant type
            // is refresh token; unlike the introspection and revocation handlers, the request URI
            // is not compared with any endpoint.
            if (context.Response == null &&
                context.Request != null &&
                context.Request.HasRefreshTokenGrantType() == true)
            {
                var invoker = Factory.Create(context.Configuration);
                var response = invoker.Invoke(context.Request);

                // Once the response is stored this condition is false for the same context, so a
                // repeat pass does not send the request again.
                context.SetResponse(response);
            }

            base.Handle(context);
        }

        public override async Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null &&
                context.Request != null &&
                context.Request.HasRefreshTokenGrantType() == true)
            {
                var invoker = Factory.Create(context.Configuration);
                var response = await invoker.InvokeAsync(context.Request, cancellationToken);

                context.SetResponse(response);
            }

            await base.HandleAsync(context, cancellationToken);
        }
    }
}
