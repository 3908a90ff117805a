/*
 * Converts cookies between the WebView2 form, the storage model's ICookie and System.Net.Cookie,
 * so cookies read from the browser can be saved and later sent again with requests. ToCookie turns
 * a WebView2 cookie into the storage form and uses ToSameSiteKind for the SameSite value, while
 * ToSystemNetCookie turns a stored cookie back into a .NET cookie.
 */
using System;
using Microsoft.Web.WebView2.Core;
using BRANODEX.IdentityModel.Storage;

namespace BRANODEX.IdentityModel
{
    public static class CookieExtensions
    {
        public static ICookie ToCookie(this CoreWebView2Cookie cookie)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            // The WebView2 Domain becomes Authority and every other flag is copied one to one; the
            // SameSite conversion can throw for a value it does not map.
            return new Cookie
            {
                Authority = cookie.Domain,
                Name = cookie.Name,
                Value = cookie.Value,
                Path = cookie.Path,
                IsHttpOnly = cookie.IsHttpOnly,
                SameSite = cookie.SameSite.ToSameSiteKind(),
                IsSecure = cookie.IsSecure,
                IsSession = cookie.IsSession
            };
        }

        public static SameSiteKind ToSameSiteKind(this CoreWebView2CookieSameSiteKind sameSiteKind)
        {
            // The IsDefined check rejects out-of-range casts first, so the default case below is
            // reached only by a defined member that has no mapping.
            if (!Enum.IsDefined(typeof(CoreWebView2CookieSameSiteKind), sameSiteKind))
            {
                throw new ArgumentException($"{nameof(SameSiteKind)} Not Defined: {sameSiteKind}", nameof(sameSiteKind));
            }
            switch (sameSiteKind)
            {
                    case CoreWebView2CookieSameSiteKind.Lax:
                        return SameSiteKind.Lax;
                    case CoreWebView2CookieSameSiteKind.Strict:
                        return SameSiteKind.Strict;
                    case CoreWebView2CookieSameSiteKind.None:
                        return SameSiteKind.None;
                    default:
                        throw new NotSupportedException($"{nameof(SameSiteKind)} Not Supported: {sameSiteKind}");
            }
        }
        
        public static System.Net.Cookie ToSystemNetCookie(this ICookie cookie)
        {
            if (cookie == null)
            {
                throw new ArgumentNullException(nameof(cookie));
            }

            // Only domain, name, value, path, HttpOnly and Secure are carried over; the stored
            // cookie's SameSite and IsSession values are not.
            return new System.Net.Cookie
            {
                Domain = cookie.Authority,
                Name = cookie.Name,
                Value = cookie.Value,
                Path = cookie.Path,
                HttpOnly = cookie.IsHttpOnly,
                Secure = cookie.IsSecure
            };
        }
    }
}
