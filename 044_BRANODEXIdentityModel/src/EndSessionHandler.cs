/*
 * Chain handler for end-session requests. It acts when the context has a request, no response yet,
 * and a request URI whose base equals the configured end-session endpoint. It then writes the
 * configured post-logout redirect URI into the query, if one is set, invokes the request through
 * an invoker built from the configuration, and records the response. Afterwards it passes the
 * context to the base handler.
 */
using System;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel {
    public  class EndSessionHandler : MessageHandler {

        public EndSessionHandler(IMessageInvokerFactory factory) {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
        }

        protected IMessageInvokerFactory Factory { get; }

        public override void Handle(IContext context) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            if(CanHandle(context)) {
                IMessageInvoker invoker = Factory.Create(context.Configuration);
                IResponseMessage response;
                // A configured post-logout URI is both written into the query as an absolute URI
                // and handed to the invoker.
                if(context.Configuration.PostLogoutRedirectUri != null) {
                    context.Request.SetQueryParameter("post_logout_redirect_uri", context.Configuration.PostLogoutRedirectUri.AbsoluteUri);
                    response = invoker.Invoke(context.Request, context.Configuration.PostLogoutRedirectUri);
                } else {
                    response = invoker.Invoke(context.Request);
                }

                context.SetResponse(response);
            }

            base.Handle(context);
        }

        public override async Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken)) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            if(CanHandle(context)) {
                IMessageInvoker invoker = Factory.Create(context.Configuration);
                IResponseMessage response;
                if(context.Configuration.PostLogoutRedirectUri != null) {
                    context.Request.SetQueryParameter("post_logout_redirect_uri", context.Configuration.PostLogoutRedirectUri.AbsoluteUri);
                    response = await invoker.InvokeAsync(context.Request, context.Configuration.PostLogoutRedirectUri, cancellationToken);
                } else {
                    response = await invoker.InvokeAsync(context.Request, cancellationToken);
                }

                context.SetResponse(response);
            }

            await base.HandleAsync(context, cancellationToken);
        }

        /// <summary>
        /// Decides whether this handler answers. An earlier response or a missing request rules it
        /// out, and so does an unset EndSessionEndpoint, for which the null-conditional comparison
        /// falls back to false.
        /// </summary>
        private static Boolean CanHandle(IContext context) {
            _ = context ?? throw new ArgumentNullException(nameof(context));

            if(context.Response != null) {
                return false;
            }

            if(context.Request == null) {
                return false;
            }

            return context.Configuration.EndSessionEndpoint?.Equals(context.Request.Uri.GetBaseUri()) ?? false;
        }
    }
}
