/*
 * Client side of cookie storage. Each method validates its arguments, builds a request message and
 * sends it through the named pipe client. Reads map a null reply to zero, null or an empty
 * sequence. Writes ignore the reply and return the repository for chaining. Filters are the
 * authority alone, or the authority together with a cookie name.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using BRANODEX.IO.Pipes;

namespace BRANODEX.IdentityModel.Storage
{
    public class CookieRepository : ICookieRepository
    {
        public CookieRepository(INamedPipeClient namedPipeClient)
        {
            // Every call depends on this client, so a missing one fails at construction.
            NamedPipeClient = namedPipeClient ?? throw new ArgumentNullException(nameof(namedPipeClient));
        }

        protected INamedPipeClient NamedPipeClient { get; }

        /// <summary>
        /// Leaves Name unset so the request covers every cookie of the authority.
        /// </summary>
        public int Count(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var cookieRequest = new CountCookieRequestMessage
            {
                Authority = authority
            };

            var cookieResponse = NamedPipeClient.Send<CountCookieResponseMessage, CountCookieRequestMessage>(cookieRequest);

            // A missing reply reads the same as an empty store, a count of zero.
            if (cookieResponse == null)
            {
                return 0;
            }

            return cookieResponse.Count;
        }

        public int Count(string authority, string name)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(name))
            {
                throw new ArgumentNullException(nameof(name));
            }

            var cookieRequest = new CountCookieRequestMessage
            {
                Authority = authority,
                Name = name
            };

            var cookieResponse = NamedPipeClient.Send<CountCookieResponseMessage, CountCookieRequestMessage>(cookieRequest);

            if (cookieResponse == null)
            {
                return 0;
            }

            return cookieResponse.Count;
        }

        /// <summary>
        /// Unlike Count and Remove, name is not checked here and is sent as given, even if null or
        /// empty. The first cookie in the reply is returned, or null when the reply is missing or
        /// empty.
        /// </summary>
        public ICookie Get(string authority, string name)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var cookieRequest = new GetCookieRequestMessage
            {
                Authority = authority,
                Name = name
            };

            var cookieResponse = NamedPipeClient.Send<GetCookieResponseMessage, GetCookieRequestMessage>(cookieRequest);

            if (cookieResponse == null)
            {
                return null;
            }

            return cookieResponse.Cookies.FirstOrDefault();
        }

        /// <summary>
        /// Returns the reply's cookie sequence directly, or an empty sequence when no reply
        /// arrives.
        /// </summary>
        public IEnumerable<ICookie> Get(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var cookieRequest = new GetCookieRequestMessage
            {
                Authority = authority
            };

            var cookieResponse = NamedPipeClient.Send<GetCookieResponseMessage, GetCookieRequestMessage>(cookieRequest);

            if (cookieResponse == null)
            {
                return Enumerable.Empty<ICookie>();
            }

            return cookieResponse.Cookies;
        }

        /// <summary>
        /// Map turns the cookie into the Cookie type the request carries. AddOrUpdateCookieHandler
        /// then updates a stored cookie with the same authority and name, or adds this one.
        /// </summary>
        public ICookieRepository AddOrUpdate(ICookie cookie)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            var cookieRequest = new AddOrUpdateCookieRequestMessage
            {
                Cookie = cookie.Map()
            };

            // The reply has no data, so it is not read.
            NamedPipeClient.Send<AddOrUpdateCookieResponseMessage, AddOrUpdateCookieRequestMessage>(cookieRequest);

            return this;
        }

        /// <summary>
        /// Removes by authority alone, covering every cookie name under it.
        /// </summary>
        public ICookieRepository Remove(string authority)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            var cookieRequest = new RemoveCookieRequestMessage
            {
                Authority = authority
            };

            NamedPipeClient.Send<RemoveCookieResponseMessage, RemoveCookieRequestMessage>(cookieRequest);

            return this;
        }

        public ICookieRepository Remove(string authority, string name)
        {
            if (String.IsNullOrEmpty(authority))
            {
                throw new ArgumentNullException(nameof(authority));
            }

            if (String.IsNullOrEmpty(name))
            {
                throw new ArgumentNullException(nameof(name));
            }

            var cookieRequest = new RemoveCookieRequestMessage
            {
                Authority = authority,
                Name = name
            };

            NamedPipeClient.Send<RemoveCookieResponseMessage, RemoveCookieRequestMessage>(cookieRequest);

            return this;
        }

        /// <summary>
        /// ClearCookieHandler answers this request by emptying its whole collection, across all
        /// authorities.
        /// </summary>
        public ICookieRepository Clear()
        {
            var cookieRequest = new ClearCookieRequestMessage();

            NamedPipeClient.Send<ClearCookieResponseMessage, ClearCookieRequestMessage>(cookieRequest);

            return this;
        }
    }
}
