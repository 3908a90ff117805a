/*
 * Chain handler that answers authorization-code requests. When no earlier handler has set a
 * response and the request carries the code response type, it creates an invoker from the
 * context's configuration, invokes it, and stores the result on the context. The sync and async
 * paths follow the same steps. Both pass the context to the base handler afterwards, whether or
 * not this handler acted.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {
    public class AuthorizationCodeHandler : MessageHandler {

        public AuthorizationCodeHandler(IMessageInvokerFactory factory) {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
        }

        protected IMessageInvokerFactory Factory { get; }

        public override void Handle(IContext context) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            // The Response check lets an earlier handler's answer stand, and a null Request is
            // passed through untouched.
            if(context.Response == null && context.Request != null) {
                if(context.Request.HasAuthorizationCodeResponseType()) {
                    IMessageInvoker invoker = Factory.Create(context.Configuration);
                    IResponseMessage response;
                    // When the request names a redirect URI, it is handed to the invoker as a
                    // second argument; otherwise the plain overload is used.
                    if(context.Request.HasRedirectUri()) {
                        Uri redirectUri = context.Request.GetRedirectUri();
                        response = invoker.Invoke(context.Request, redirectUri);
                    } else {
                        response = invoker.Invoke(context.Request);
                    }

                    context.SetResponse(response);
                }
            }

            base.Handle(context);
        }

        public override async Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken)) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            if(context.Response == null && context.Request != null) {
                if(context.Request.HasAuthorizationCodeResponseType()) {
                    IMessageInvoker invoker = Factory.Create(context.Configuration);
                    IResponseMessage response;
                    if(context.Request.HasRedirectUri()) {
                        Uri redirectUri = context.Request.GetRedirectUri();
                        response = await invoker.InvokeAsync(context.Request, redirectUri, cancellationToken);
                    } else {
                        response = await invoker.InvokeAsync(context.Request, cancellationToken);
                    }

                    context.SetResponse(response);
                }
            }

            await base.HandleAsync(context, cancellationToken);
        }
    }
}
