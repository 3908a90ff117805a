/*
 * Holds a URL query as keys mapped to lists of values and converts it to and from text.
 * ParseFromUri takes a URI's query and hands it to Parse, which splits, groups and URL-decodes it
 * into a new Query. ToString encodes it back into text. A round trip can change the text; for
 * example, a bare key gains an '=' sign.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;

namespace BRANODEX.IdentityModel
{
    public class Query : IQuery
    {
        /// <summary>
        /// The property is get-only, but the dictionary itself is mutable, so callers add or remove
        /// entries directly on it.
        /// </summary>
        public IDictionary<string, IEnumerable<string>> Parameters { get; } = new Dictionary<string, IEnumerable<string>>();

        public Query()
        { }

        /// <summary>
        /// Adds each pair as is, so value sequences are shared rather than copied. A null map
        /// throws, and a repeated key makes Dictionary.Add throw.
        /// </summary>
        public Query(IDictionary<string, IEnumerable<string>> parameters)
        {
            if (parameters == null)
            {
                throw new ArgumentNullException(nameof(parameters));
            }
            foreach (var parameter in parameters)
            {
                Parameters.Add(parameter);
            }
        }

        public static Query ParseFromUri(Uri uri)
        {
            if (uri == null)
            {
                throw new ArgumentNullException(nameof(uri));
            }
            // A URI without a query returns an empty Query here, which avoids Parse throwing on
            // empty input.
            var query = uri.Query;
            if (string.IsNullOrEmpty(query))
            {
                return new Query();
            }
            return Query.Parse(query);
        }

        public static Query Parse(string query)
        {
            // Both null and empty input throw ArgumentNullException. Values stay deferred LINQ
            // queries, so they are decoded again each time they are enumerated. "a=" gives a →
            // [""], and "=x" gives an empty key.
            if (string.IsNullOrEmpty(query))
            {
                throw new ArgumentNullException(nameof(query));
            }
            // Splits each pair at the first '=' only and its value on ','; "a=1,2&b" gives a →
            // ["1","2"] and b → no values. A repeated key has its values merged in order.
            return new Query(query.TrimStart('?').Split('&')
                .Select(p => p.Contains("=")
                    ? new KeyValuePair<string, IEnumerable<string>>(p.Substring(0, p.IndexOf('=')),
                        p.Substring(p.IndexOf('=') + 1).Split(','))
                    : new KeyValuePair<string, IEnumerable<string>>(p, Enumerable.Empty<string>()))
                .GroupBy(p => p.Key)
                .ToDictionary(g => g.Key, g => g.SelectMany(p => p.Value).Select(WebUtility.UrlDecode)));
        }

        /// <summary>
        /// Each key and each value is URL-encoded; values are joined with ',' and pairs with
        /// '&amp;', with no leading '?'. A key with no values prints as "b=", and a comma inside a
        /// value becomes "%2C", which keeps it apart from the separator.
        /// </summary>
        public override string ToString()
        {
            return string.Join("&", Parameters.Select(p =>
                $"{WebUtility.UrlEncode(p.Key)}={string.Join(",", p.Value.Select(WebUtility.UrlEncode))}"));
        }
    }
}
