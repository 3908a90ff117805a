/*
 * Reads and writes the markers of the authorization code flow: the "code" response type, the
 * "authorization_code" grant type, and the code parameter itself. All of these values live in the
 * query parameters. The getters return null when a key is absent, and every comparison is exact
 * and case-sensitive.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class AuthorizationCodeExtensions
    {
        public static bool HasAuthorizationCodeResponseType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // A missing response type makes GetResponseType return null, so the result is false
            // and no exception is thrown.
            return request.GetResponseType() == "code";
        }
        
        public static IRequestMessage SetAuthorizationCodeResponseType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.SetQueryParameter("response_type", "code");
        }
        
        public static bool HasAuthorizationCodeGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.GetGrantType() == "authorization_code";
        }
        
        public static IRequestMessage SetAuthorizationCodeGrantType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // The return value of SetGrantType is discarded and the same request is returned
            // instead, which gives the same result, because the setter returns the message it
            // changed.
            request.SetGrantType("authorization_code");

            return request;
        }

        public static bool HasAuthorizationCode(this IMessage message)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            return message.HasQueryParameter("code");
        }

        /// <summary>
        /// Typed on IMessage so that the code can be read from a callback message as well as from a
        /// request. If the code is present but has no values, FirstOrDefault yields null.
        /// </summary>
        public static string GetAuthorizationCode(this IMessage message)
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            if (!message.HasAuthorizationCode())
            {
                return null;
            }

            return message.GetQueryParameter("code")
                          .FirstOrDefault();
        }
        
        public static TMessage SetAuthorizationCode<TMessage>(this TMessage message, string authorizationCode)
            where TMessage : class, IMessage
        {
            if (message == null)
            {
                throw new ArgumentNullException(nameof(message));
            }

            // An empty code is rejected just like null, so a blank code never gets into the query.
            if (string.IsNullOrEmpty(authorizationCode))
            {
                throw new ArgumentNullException(nameof(authorizationCode));
            }

            return message.SetQueryParameter("code", authorizationCode);
        }
    }
}
