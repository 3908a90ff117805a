/*
 * Reads token-response fields from a response message: access_token, expires_in, refresh_token and
 * id_token. The string getters take the first value of the property, giving null when that value
 * list is empty. Expiry is layered: GetAccessTokenExpiresIn parses the seconds, and
 * CanAccessTokenExpire and GetAccessTokenExpiresOn build on it.
 */
using System;
using System.Linq;

namespace BRANODEX.IdentityModel
{
    public static partial class TokenExtensions
    {
        public static bool HasAccessToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasProperty("access_token");
        }

        public static string GetAccessToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetProperty("access_token").FirstOrDefault();
        }

        public static bool HasAccessTokenExpiresIn(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasProperty("expires_in");
        }

        public static int GetAccessTokenExpiresIn(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // A missing expires_in and one that fails int parsing both give 0; "3600" gives 3600,
            // "abc" or "3600.5" gives 0, and "-5" gives -5.
            if (response.HasAccessTokenExpiresIn() == false)
            {
                return 0;
            }

            if (int.TryParse(response.GetProperty("expires_in").FirstOrDefault(), out int value) == false)
            {
                return 0;
            }

            return value;
        }

        public static bool CanAccessTokenExpire(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Only a positive lifetime counts, so zero, negative, missing and unparsable values
            // all give false.
            return response.GetAccessTokenExpiresIn() > 0;
        }

        public static DateTimeOffset? GetAccessTokenExpiresOn(this IResponseMessage response) 
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            if (response.HasAccessTokenExpiresIn() == false)
            {
                return null;
            }

            int seconds = response.GetAccessTokenExpiresIn();

            // Zero covers unparsable values as well as an explicit 0; a negative lifetime is not
            // caught here and produces a time before the base date.
            if (seconds == 0)
            {
                return null;
            }

            var value = response.GetDate();
            // The base is the response's date converted to UTC, or the current UTC time when it
            // has none; a date of 10:00:00 UTC with expires_in 3600 gives 11:00:00 UTC.
            var date = value.HasValue ? value.Value.ToUniversalTime() : DateTimeOffset.UtcNow;

            return date.AddSeconds(seconds);
        }

        public static bool HasRefreshToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasProperty("refresh_token");
        }

        public static string GetRefreshToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Gives null when the property has no values; call HasRefreshToken to check presence
            // first.
            return response.GetProperty("refresh_token").FirstOrDefault();
        }

        public static bool HasIdToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasProperty("id_token");
        }

        public static string GetIdToken(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // As with the other getters, only the first value is used.
            return response.GetProperty("id_token").FirstOrDefault();
        }
    }
}
