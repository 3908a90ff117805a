/*
 * Chain handler for token requests that use the authorization code grant. If the context has a
 * request and no response yet, it creates an invoker from the configuration, sends the request and
 * records the response. Unlike the authorization-code handler, it passes no redirect URI to the
 * invoker. Base handling follows in both paths.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {

    public class AuthorizationCodeTokenHandler : MessageHandler {

        public AuthorizationCodeTokenHandler(IMessageInvokerFactory factory) {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
        }

        protected IMessageInvokerFactory Factory { get; }

        public override void Handle(IContext context) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            // Skipping when a response already exists keeps the first matching handler's answer,
            // and non-matching requests reach the base unchanged.
            if(context.Response == null && context.Request != null) {
                if(context.Request.HasAuthorizationCodeGrantType()) {
                    IMessageInvoker invoker = Factory.Create(context.Configuration);
                    IResponseMessage response = invoker.Invoke(context.Request);

                    context.SetResponse(response);
                }
            }

            base.Handle(context);
        }

        public override async Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken)) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            if(context.Response == null && context.Request != null) {
                if(context.Request.HasAuthorizationCodeGrantType()) {
                    IMessageInvoker invoker = Factory.Create(context.Configuration);
                    IResponseMessage response = await invoker.InvokeAsync(context.Request, cancellationToken);

                    context.SetResponse(response);
                }
            }

            await base.HandleAsync(context, cancellationToken);
        }
    }
}
