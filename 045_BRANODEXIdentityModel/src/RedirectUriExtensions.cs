/*
 * Reads and writes the redirect_uri query parameter. It accepts the value as a Uri or as text and
 * always returns it as a Uri.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class RedirectUriExtensions
    {
        public static bool HasRedirectUri(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("redirect_uri");
        }

        public static Uri GetRedirectUri(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (!request.HasRedirectUri())
            {
                return null;
            }

            var value = request.GetQueryParameter("redirect_uri")
                               .FirstOrDefault();

            // An empty value reads as no redirect URI, instead of failing in the Uri constructor.
            if (string.IsNullOrEmpty(value))
            {
                return null;
            }

            // Relative or malformed text throws UriFormatException here. A request built with the
            // string setter can therefore hold a value that this getter cannot read back.
            return new Uri(value);
        }

        public static IRequestMessage SetRedirectUri(this IRequestMessage request, Uri redirectUri)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (redirectUri == null)
            {
                throw new ArgumentNullException(nameof(redirectUri));
            }

            // AbsoluteUri throws InvalidOperationException for a relative Uri, so this overload
            // stores only absolute addresses.
            return request.SetQueryParameter("redirect_uri", redirectUri.AbsoluteUri);
        }

        public static IRequestMessage SetRedirectUri(this IRequestMessage request, string redirectUri)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(redirectUri))
            {
                throw new ArgumentNullException(nameof(redirectUri));
            }
            
            // The text is stored exactly as given; unlike the Uri overload, nothing checks that it
            // is an absolute address.
            return request.SetQueryParameter("redirect_uri", redirectUri);
        }
    }
}
