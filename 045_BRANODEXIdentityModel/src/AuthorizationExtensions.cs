/*
 * Sets the Authorization header of a request, either as raw text or as a bearer token.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static partial class AuthorizationExtensions
    {
        public static IRequestMessage SetAuthorization(this IRequestMessage request, string authorization)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Assigning through the indexer replaces any earlier Authorization value. A null
            // argument is stored as a one-element array that holds null.
            request.Headers["Authorization"] = new[] { authorization };

            return request;
        }

        public static IRequestMessage SetBearerTokenAuthorization(this IRequestMessage request, string bearerToken)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(bearerToken))
            {
                throw new ArgumentNullException(nameof(bearerToken));
            }

            // A token "abc" becomes the header value "Bearer abc"; the token is inserted as given,
            // without encoding.
            var bearerTokenAuthorization = $"Bearer {bearerToken}";

            return request.SetAuthorization(bearerTokenAuthorization);
        }
    }
}
