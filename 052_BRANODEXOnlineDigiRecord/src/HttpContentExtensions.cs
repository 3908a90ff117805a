/*
 * Tells whether an HTTP body is declared as JSON by its Content-Type header.
 */
using System;
using System.Net.Http;

namespace BRANODEX.Online.DigiRecord
{
    internal static class HttpContentExtensions
    {
        public static bool IsJsonContent(this HttpContent content)
        {
            if (content == null) throw new ArgumentNullException(nameof(content));

            // A missing Content-Type gives null, which compares unequal and returns false; case is
            // ignored.
            return string.Equals(content.Headers.ContentType?.MediaType, "application/json", StringComparison.OrdinalIgnoreCase);
        }
    }
}
