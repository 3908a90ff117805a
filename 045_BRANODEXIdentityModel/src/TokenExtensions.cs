/*
 * Answers expiry questions for tokens, and reads and writes the token query parameter of requests.
 * A token without ExpiresOn never expires: CanExpire is false for it, and so are IsExpired and
 * ExpiresWithin. Expiry is measured against the current clock.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static partial class TokenExtensions
    {
        public static bool CanExpire(this IToken token)
        {
            if (token == null)
            {
                throw new ArgumentNullException(nameof(token));
            }

            return token.ExpiresOn != null;
        }

        public static bool IsExpired(this IToken token)
        {
            if (token == null)
            {
                throw new ArgumentNullException(nameof(token));
            }

            // The expiry is converted to local time and compared with the current time. Because
            // the comparison is strict, a token whose ExpiresOn equals the current instant exactly
            // is not yet expired.
            return token.ExpiresOn != null && token.ExpiresOn.Value.LocalDateTime < DateTimeOffset.Now;
        }
        
        public static bool ExpiresWithin(this IToken token, TimeSpan timeSpan)
        {
            if (token == null)
            {
                throw new ArgumentNullException(nameof(token));
            }

            // Checks whether the expiry falls before the current time plus the span. For example,
            // a token that expires in 3 minutes gives true with a 5-minute span and false with a
            // 2-minute span, and a zero span gives the same answer as IsExpired.
            return token.ExpiresOn != null && token.ExpiresOn.Value.LocalDateTime < DateTimeOffset.Now.Add(timeSpan);
        }

        public static bool HasToken(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("token");
        }

        public static string GetToken(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (!request.HasToken())
            {
                return null;
            }

            return request.GetQueryParameter("token")
                          .FirstOrDefault();
        }

        public static TRequest SetToken<TRequest>(this TRequest request, string token)
            where TRequest : class, IRequestMessage
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(token))
            {
                throw new ArgumentNullException(nameof(token));
            }

            return request.SetQueryParameter("token", token);
        }
    }
}
