/*
 * Reads a scope from the "scope" query parameter of a request or from the "scope" property of a
 * response, parsing the first value into space-separated tokens. It can also set the OpenID
 * Connect scope on a request.
 */
using System;
using System.Linq;


namespace BRANODEX.IdentityModel
{
    public static partial class ScopeExtensions
    {
        public static IScope GetScope(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Only the first value is used. When there is none, FirstOrDefault gives null and
            // Scope.Parse returns a scope with no tokens.
            var scopeValue = request.GetQueryParameter("scope").FirstOrDefault();

            return Scope.Parse(scopeValue);
        }

        public static IScope GetScope(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            var scopeValue = response.GetProperty("scope").FirstOrDefault();

            return Scope.Parse(scopeValue);
        }

        /// <summary>
        /// Asks for the OpenID Connect scope alone, so the reply carries an id token.
        /// </summary>
        public static IRequestMessage SetOpenidIdScope(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.SetScope("openid");
        }
    }
}
