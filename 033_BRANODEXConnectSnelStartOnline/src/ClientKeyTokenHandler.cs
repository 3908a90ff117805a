/*
 * Acts as a link in the token request handler chain. When a request uses the clientkey grant type
 * and the context has no response yet, it sends the request through an invoker built from the
 * context's configuration and stores the reply on the context. The synchronous and async paths do
 * the same work. Both call the base handler afterwards, whether or not a request was sent.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public class ClientKeyTokenHandler : MessageHandler
    {
        public ClientKeyTokenHandler(IMessageInvokerFactory factory)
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

            // A response already present on the context, or any other grant type, leaves the
            // context unchanged here.
            if (context.Response == null && context.Request != null && context.Request.HasClientKeyGrantType())
            {
                var response = Factory.Create(context.Configuration).Invoke(context.Request);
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

            if (context.Response == null && context.Request != null && context.Request.HasClientKeyGrantType())
            {
                var response = await Factory
                    .Create(context.Configuration)
                    .InvokeAsync(context.Request, cancellationToken);

                context.SetResponse(response);
            }

            await base.HandleAsync(context, cancellationToken);
        }
    }
}
