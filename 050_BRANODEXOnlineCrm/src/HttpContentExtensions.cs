using System;
using System.Net.Http;

namespace BRANODEX.Online.Crm
{
    /// <summary>
    /// Provides useful extensions to <c>HttpContent</c>.
    /// </summary>
    internal static class HttpContentExtensions
    {
        /// <summary>
        /// Determines whether the <see cref="HttpContent"/> is marked with JSON media type.
        /// </summary>
        /// <param name="content">The instance of <c>HttpContent</c> to check.</param>
        /// <returns><c>true</c> if the content is JSON; otherwise, <c>false</c>.</returns>
        /// <exception cref="ArgumentNullException">Thrown when <paramref name="content"/> is null.</exception>
        public static bool IsJsonContent(this HttpContent content)
        {
            if (content == null)
            {
                throw new ArgumentNullException(nameof(content));
            }

            // ContentType may be absent, so content that carries no Content-Type
            // header returns false.
            return string.Equals(content.Headers.ContentType?.MediaType, "application/json",
                StringComparison.OrdinalIgnoreCase);
        }
    }
}
