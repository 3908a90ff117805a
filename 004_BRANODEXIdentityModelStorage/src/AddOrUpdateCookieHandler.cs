/*
 * Upserts a cookie into a shared cookie collection when the context carries an
 * AddOrUpdateCookieRequestMessage and no response is set yet. Handle and HandleAsync do the same
 * synchronous work, mark the request handled with an empty response, and then always forward the
 * context to the base handler. Cookies are keyed by authority and name, so one authority can hold
 * many cookies as long as their names differ.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class AddOrUpdateCookieHandler : MessageHandler
    {
        public AddOrUpdateCookieHandler(ICollection<ICookie> cookies)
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

            // Skipping when a response exists means only the first matching handler in the chain
            // answers. The rest pass the context through unchanged.
            if (context.Response == null)
            {
                var cookieRequest = context.Request as AddOrUpdateCookieRequestMessage;

                if (cookieRequest != null)
                {
                    AddOrUpdateCookie(cookieRequest);

                    var cookieResponse = new AddOrUpdateCookieResponseMessage();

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
                var cookieRequest = context.Request as AddOrUpdateCookieRequestMessage;

                if (cookieRequest != null)
                {
                    AddOrUpdateCookie(cookieRequest);

                    var cookieResponse = new AddOrUpdateCookieResponseMessage();

                    context.SetResponse(cookieResponse);
                }
            }

            // The cookie store is updated before this returns. The only task involved is the base
            // handler's.
            return base.HandleAsync(context, cancellationToken);
        }

        private void AddOrUpdateCookie(AddOrUpdateCookieRequestMessage cookieRequest)
        {
            if (cookieRequest == null)
            {
                throw new ArgumentNullException(nameof(cookieRequest));
            }

            // For example, if a cookie with the same authority and name is stored, it is passed to
            // Update. A new name under that authority is added beside the existing cookies.
            var cookie = Cookies.FirstOrDefault(c =>
            {
                return c.IsAuthority(cookieRequest.Cookie.Authority) &&
                    c.HasName(cookieRequest.Cookie.Name);
            });

            // Updating in place keeps the count for that authority and name at one.
            if (cookie != null)
            {
                cookie.Update(cookieRequest.Cookie);
            }
            else
            {
                Cookies.Add(cookieRequest.Cookie);
            }
        }
    }
}
