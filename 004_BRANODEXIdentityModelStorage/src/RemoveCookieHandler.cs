/*
 * Deletes stored cookies that match a RemoveCookieRequestMessage and replies with an empty
 * RemoveCookieResponseMessage, but only when no earlier handler has set a response. The context
 * then always continues to the base handler.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveCookieHandler : MessageHandler
    {
        public RemoveCookieHandler(ICollection<ICookie> cookies)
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

            // Checking for an existing response keeps a response set earlier in the chain from
            // being replaced.
            if (context.Response == null)
            {
                if (context.Request is RemoveCookieRequestMessage cookieRequest)
                {
                    RemoveCookies(cookieRequest);

                    var cookieResponse = new RemoveCookieResponseMessage();

                    context.SetResponse(cookieResponse);
                }
            }

            base.Handle(context);
        }

        public override Task HandleAsync(IContext context, CancellationToken cancellationToken = default)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                if (context.Request is RemoveCookieRequestMessage cookieRequest)
                {
                    RemoveCookies(cookieRequest);

                    var cookieResponse = new RemoveCookieResponseMessage();

                    context.SetResponse(cookieResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private void RemoveCookies(RemoveCookieRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // ToList takes a snapshot so removing from Cookies does not disturb the loop; finding
            // nothing to remove is not an error and gives the same reply.
            foreach (var cookie in Cookies.ToList())
            {
                if (cookie.IsAuthority(request.Authority))
                {
                    // With Authority a.com and no Name, every a.com cookie goes; with Name sid,
                    // only a.com cookies named sid in any case go; an empty Authority removes
                    // nothing.
                    if (string.IsNullOrEmpty(request.Name) || cookie.HasName(request.Name))
                    {
                        Cookies.Remove(cookie);
                    }
                }
            }
        }
    }
}
