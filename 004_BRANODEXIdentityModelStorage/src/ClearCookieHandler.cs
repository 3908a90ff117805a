/*
 * Empties the shared cookie collection when the context carries a ClearCookieRequestMessage and no
 * earlier handler has answered. It then records an empty response. Handle and HandleAsync do the
 * same synchronous work, and both pass the context on to the base handler in every case.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class ClearCookieHandler : MessageHandler
    {
        public ClearCookieHandler(ICollection<ICookie> cookies)
        {
            Cookies = cookies ?? throw new ArgumentNullException(nameof(cookies));
        }

        protected ICollection<ICookie> Cookies { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                // Only the request's type matters, since the message carries no data.
                if (context.Request is ClearCookieRequestMessage cookieRequest)
                {
                    RemoveAllCookies();

                    var cookieResponse = new ClearCookieResponseMessage();

                    context.SetResponse(cookieResponse);
                }
            }

            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                if (context.Request is ClearCookieRequestMessage cookieRequest)
                {
                    RemoveAllCookies();

                    var cookieResponse = new ClearCookieResponseMessage();

                    context.SetResponse(cookieResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private void RemoveAllCookies()
        {
            // Every cookie for every authority goes; there is no per-authority filter.
            Cookies.Clear();
        }
    }
}
