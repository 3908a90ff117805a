/*
 * Forwards a request aimed at the configured introspection endpoint through an invoker built from
 * the context's configuration, stores the reply as the context's response, then calls the base
 * implementation. CanHandle gates this, and the sync and async paths differ only in Invoke versus
 * InvokeAsync.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel
{
    public class IntrospectionHandler : MessageHandler
    {
        public IntrospectionHandler(IMessageInvokerFactory factory)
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

            if (CanHandle(context) == true)
            {
                // A new invoker is created from context.Configuration for each request handled.
                var invoker = Factory.Create(context.Configuration);
                var response = invoker.Invoke(context.Request);

                // Stored before the base call, so from here on CanHandle returns false for this
                // context.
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

            if (CanHandle(context) == true)
            {
                var invoker = Factory.Create(context.Configuration);
                var response = await invoker.InvokeAsync(context.Request, cancellationToken);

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
            
            if (context.Response != null)
            {
                return false;
            }

            if (context.Request == null)
            {
                return false;
            }

            // A null IntrospectionEndpoint makes the ?. expression null, which GetValueOrDefault
            // turns into false; otherwise the result is whether the endpoint equals the request
            // URI's base.
            return (context.Configuration.IntrospectionEndpoint?.Equals(context.Request.Uri.GetBaseUri())).GetValueOrDefault();
        }
    }
}
