/*
 * Attaches a Basic authorization header to a request. The string overload validates its arguments
 * and wraps them in a BasicAuthentication. The second overload then picks the token encoding and
 * writes "Basic " plus the token through SetAuthorization. Both return the same request, so calls
 * can chain.
 */
using System;
using System.Security.Principal;


namespace BRANODEX.IdentityModel
{
    public static partial class AuthorizationExtensions
    {
        public static IRequestMessage SetBasicAuthenticationAuthorization(
            this IRequestMessage request,
            string userName,
            string password,
            BasicAuthenticationMethod method = BasicAuthenticationMethod.Basic)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // An empty user name is rejected as well as a null one. The password is not checked,
            // so a null or empty password passes through.
            if (string.IsNullOrEmpty(userName))
            {
                throw new ArgumentNullException(nameof(userName));
            }

            // Enum.IsDefined rejects casts such as (BasicAuthenticationMethod)99 before any token
            // is built.
            if (!Enum.IsDefined(typeof(BasicAuthenticationMethod), method))
            {
                throw new ArgumentOutOfRangeException($"Basic Authentication Method Not Defined: {method}");
            }

            var authentication = new BasicAuthentication(userName, password);
            request.SetBasicAuthenticationAuthorization(authentication, method);

            return request;
        }

        /// <summary>
        /// Base64Encoded joins the raw user name and password; Base64UrlEncoded form-encodes both
        /// first, as RFC 6749 asks for client credentials.
        /// </summary>
        public static IRequestMessage SetBasicAuthenticationAuthorization(
            this IRequestMessage request,
            BasicAuthentication authentication,
            BasicAuthenticationMethod method)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (authentication == null)
            {
                throw new ArgumentNullException(nameof(authentication));
            }

            // Any method other than Base64UrlEncoded, Basic included, falls through to the plain
            // Base64 token.
            var token = method == BasicAuthenticationMethod.Base64UrlEncoded
                ? authentication.ToBase64UrlEncodedToken()
                : authentication.ToBase64EncodedToken();

            return request.SetAuthorization($"Basic {token}");
        }
    }
}
