/*
 * Splits a URI for Message: the base keeps the scheme, authority and path but drops the query and
 * fragment, and the query is parsed separately into an IQuery.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    
    public static class UriExtensions
    {
        public static Uri GetBaseUri(this Uri uri)
        {
            if (uri == null)
            {
                throw new ArgumentNullException(nameof(uri));
            }

            // AbsolutePath is the escaped path, so any percent-encoding in the path carries over
            // into the base URI.
            return new Uri(uri.Scheme + Uri.SchemeDelimiter + uri.Authority + uri.AbsolutePath);
        }

        public static IQuery ParseQuery(this Uri uri)
        {
            if (uri == null)
            {
                throw new ArgumentNullException(nameof(uri));
            }

            return Query.ParseFromUri(uri);
        }
    }
}
