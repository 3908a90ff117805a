/*
 * Extension methods for matching stored cookies by authority and name, converting them to the
 * concrete Cookie type and refreshing them in place. Both match methods compare case-insensitively
 * with the invariant culture, return false for an empty or null filter and throw when the cookie
 * is null.
 */
using System;

namespace BRANODEX.IdentityModel.Storage
{
    public static class CookieExtensions
    {
        public static bool IsAuthority(this ICookie cookie, string value)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            if (string.IsNullOrEmpty(value))
            {
                return false;
            }

            return cookie.Authority.Equals(value, StringComparison.InvariantCultureIgnoreCase);
        }

        public static bool HasName(this ICookie cookie, string value)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            // Because an empty filter means no match here, callers decide for themselves whether
            // an empty name means any name, as the handlers do.
            if (string.IsNullOrEmpty(value))
            {
                return false;
            }

            return cookie.Name.Equals(value, StringComparison.InvariantCultureIgnoreCase);
        }

        public static Cookie Map(this ICookie value)
        {
            if (value == null)
            {
                throw new ArgumentNullException(nameof(value));
            }

            // A Cookie instance is returned itself, not copied, so a handler that returns it
            // shares the stored object.
            var storageCookie = value as Cookie;

            if (storageCookie != null)
            {
                return storageCookie;
            }
            else
            {
                return new Cookie()
                {
                    Authority = value.Authority,
                    Name = value.Name,
                    Value = value.Value,
                    Path = value.Path,
                    IsHttpOnly = value.IsHttpOnly,
                    SameSite = value.SameSite,
                    IsSecure = value.IsSecure,
                    IsSession = value.IsSession
                };
            }
        }

        public static ICookie Update(this ICookie cookie, ICookie newCookie)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            if (newCookie == null)
            {
                throw new ArgumentNullException(nameof(newCookie));
            }

            // Authority and Name are left unchanged because they identify the cookie; every other
            // attribute is taken from newCookie and the same cookie instance is returned.
            cookie.Value = newCookie.Value;
            cookie.Path = newCookie.Path;
            cookie.IsHttpOnly = newCookie.IsHttpOnly;
            cookie.SameSite = newCookie.SameSite;
            cookie.IsSecure = newCookie.IsSecure;
            cookie.IsSession = newCookie.IsSession;

            return cookie;
        }
    }
}
