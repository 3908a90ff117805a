/*
 * Base message that splits its URI into a base address and a parsed query at construction time.
 * The Uri property rebuilds the full URI from the current query each time it is read, so
 * parameters added later show up in it. Headers and properties start as empty dictionaries owned
 * by each instance.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Collections.Generic;

    public abstract class Message : IMessage
    {
        protected Message(Uri uri)
        {
            if (uri == null)
            {
                throw new ArgumentNullException(nameof(uri));
            }

            BaseUri = uri.GetBaseUri();
            Query   = uri.ParseQuery();
        }

        protected Message(string uriString)
        {
            if (string.IsNullOrEmpty(uriString))
            {
                throw new ArgumentNullException(nameof(uriString));
            }

            // Relative or malformed text makes the Uri constructor throw UriFormatException before
            // any state is set.
            var uri = new Uri(uriString);
            
            BaseUri = uri.GetBaseUri();
            Query   = uri.ParseQuery();
        }
        
        public virtual Uri Uri => Query.Parameters.Count > 0 ? new Uri(BaseUri, $"?{Query}") : BaseUri;

        protected Uri BaseUri { get; }

        public IQuery Query { get; }

        public IDictionary<string, IEnumerable<string>> Headers { get; } = new Dictionary<string, IEnumerable<string>>();

        public virtual IDictionary<string, IEnumerable<string>> Properties { get; } = new Dictionary<string, IEnumerable<string>>();
    }
}
