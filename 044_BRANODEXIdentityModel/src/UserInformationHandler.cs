/*
 * A chain handler that sends the context's request to the configured user information endpoint and
 * stores the reply on the context. It acts only when no earlier handler has set a response, a
 * request exists, and the request's base URI equals the configured endpoint. In every case it then
 * passes the context on to the base handler. The sync and async paths share this logic, and each
 * call creates a fresh invoker from the configuration.
 */
using System;
using System.Threading;
using System.Threading.Tasks;


namespace BRANODEX.IdentityModel
{
    public class UserInformationHandler : MessageHandler
    {
        public UserInformationHandler(IMessageInvokerFactory factory)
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

            if (CanHandle(context))
            {
                var response = Factory.Create(context.Configuration)
                    .Invoke(context.Request);

                context.SetResponse(response);
            }

            // This runs whether or not this handler acted, so later handlers in the chain still
            // see the context.
            base.Handle(context);
        }

        public override async Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (CanHandle(context))
            {
                var response = await Factory.Create(context.Configuration)
                    .InvokeAsync(context.Request, cancellationToken);

                context.SetResponse(response);
            }

            await base.HandleAsync(context, cancellationToken);
        }

        private static bool CanHandle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            // An existing response means another handler already answered, so this one stays out
            // of the way.
            if (context.Response != null)
            {
                return false;
            }

            if (context.Request == null)
            {
                return false;
            }

            // A null endpoint makes the whole expression null, and ?? turns it into false.
            return context.Configuration.UserInformationEndpoint?.Equals(context.Request.Uri.GetBaseUri()) ?? false;
        }
    }
}
