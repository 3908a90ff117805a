/*
 * Returns the cookies that match a GetCookieRequestMessage as one link in a handler chain. It
 * builds a GetCookieResponseMessage from the shared collection only when no response is set yet.
 * Each matching cookie goes in either as the stored Cookie object or as a Cookie copy of it. The
 * context always goes on to the base handler afterwards.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class GetCookieHandler : MessageHandler
    {
        public GetCookieHandler(ICollection<ICookie> cookies)
        {
            Cookies = cookies ?? throw new ArgumentNullException(nameof(cookies));
        }

        protected virtual ICollection<ICookie> Cookies { get; }

        public override void Handle(IContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            if (context.Response == null)
            {
                if (context.Request is GetCookieRequestMessage cookieRequest)
                {
                    var cookieResponse = GetCookies(cookieRequest);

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
                if (context.Request is GetCookieRequestMessage cookieRequest)
                {
                    var cookieResponse = GetCookies(cookieRequest);

                    context.SetResponse(cookieResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private GetCookieResponseMessage GetCookies(GetCookieRequestMessage cookieRequest)
        {
            if (cookieRequest == null)
            {
                throw new ArgumentNullException(nameof(cookieRequest));
            }

            // Matches go into a list of the concrete Cookie type that GetCookieResponseMessage
            // carries; with no matches the response holds an empty array rather than null.
            var cookies = new List<Cookie>();

            foreach (var cookie in Cookies)
            {
                if (cookie.IsAuthority(cookieRequest.Authority))
                {
                    // An empty or null Name selects every cookie of the authority; otherwise names
                    // must match ignoring case.
                    if (string.IsNullOrEmpty(cookieRequest.Name) || cookie.HasName(cookieRequest.Name))
                    {
                        // Map returns stored Cookie objects themselves, so the response shares
                        // them with the collection.
                        cookies.Add(cookie.Map());
                    }
                }
            }

            return new GetCookieResponseMessage()
            {
                Cookies = cookies.ToArray()
            };
        }
    }
}
