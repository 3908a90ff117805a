/*
 * Answers cookie count requests from the shared cookie collection as one link in a handler chain.
 * Each Handle method fills in a CountCookieResponseMessage only when the request is a count
 * request and no response has been set yet. It then passes the context on to the base handler
 * either way.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace BRANODEX.IdentityModel.Storage
{
    public class CountCookieHandler : MessageHandler
    {
        public CountCookieHandler(ICollection<ICookie> cookies)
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
                if (context.Request is CountCookieRequestMessage cookieRequest)
                {
                    var cookieResponse = GetCookieCount(cookieRequest);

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
                if (context.Request is CountCookieRequestMessage cookieRequest)
                {
                    var cookieResponse = GetCookieCount(cookieRequest);

                    context.SetResponse(cookieResponse);
                }
            }

            return base.HandleAsync(context, cancellationToken);
        }

        private CountCookieResponseMessage GetCookieCount(CountCookieRequestMessage cookieRequest)
        {
            if (cookieRequest == null)
            {
                throw new ArgumentNullException(nameof(cookieRequest));
            }

            // A cookie counts when its authority matches and, if a name is given, its name matches
            // too: for cookies a.com/sid, A.COM/pref and b.com/sid, authority a.com gives 2,
            // adding name SID gives 1, and an empty authority gives 0.
            var count = Cookies.Count(cookie => cookie.IsAuthority(cookieRequest.Authority)
                && (string.IsNullOrEmpty(cookieRequest.Name) || cookie.HasName(cookieRequest.Name)));

            return new CountCookieResponseMessage()
            {
                Count = count
            };
        }
    }
}
