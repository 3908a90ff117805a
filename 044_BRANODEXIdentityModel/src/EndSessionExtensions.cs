/*
 * Extension methods that read and write the id_token_hint and post_logout_redirect_uri query
 * parameters of a request; each one throws ArgumentNullException on a null request.
 */
using System;
using System.Linq;

namespace BRANODEX.IdentityModel {
    public static class EndSessionExtensions {

        public static Boolean HasIdTokenHint(this IRequestMessage request) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            return request.HasQueryParameter("id_token_hint");
        }

        public static String GetIdTokenHint(this IRequestMessage request) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            // Only the first value is returned when the parameter appears more than once.
            return request.GetQueryParameter("id_token_hint").FirstOrDefault();
        }

        public static IRequestMessage SetIdTokenHint(this IRequestMessage request, String idTokenHint) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            // An empty hint is rejected with ArgumentNullException too, so callers check for
            // content first, as EndSession does.
            if(String.IsNullOrEmpty(idTokenHint)) {
                throw new ArgumentNullException(nameof(idTokenHint));
            }

            request.SetQueryParameter("id_token_hint", idTokenHint);

            return request;
        }

        public static Boolean HasPostLogoutRedirectUri(this IRequestMessage request) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            return request.HasQueryParameter("post_logout_redirect_uri");
        }

        public static Uri GetPostLogoutRedirectUri(this IRequestMessage request) {
            _ = request ?? throw new ArgumentNullException(nameof(request));

            if(!request.HasPostLogoutRedirectUri()) {
                return null;
            }

            String postLogoutRedirectUri = request.GetQueryParameter("post_logout_redirect_uri").FirstOrDefault();
            // An absent value and an empty value both give null rather than an exception.
            if(String.IsNullOrEmpty(postLogoutRedirectUri)) {
                return null;
            }

            // A relative value such as "/signed-out" makes this constructor throw
            // UriFormatException.
            return new Uri(postLogoutRedirectUri);
        }

        public static IRequestMessage SetPostLogoutRedirectUri(this IRequestMessage request, Uri postLogoutRedirectUri) {
            _ = request ?? throw new ArgumentNullException(nameof(request));
            _ = postLogoutRedirectUri ?? throw new ArgumentNullException(nameof(postLogoutRedirectUri));

            // AbsoluteUri throws InvalidOperationException for a relative Uri, so only absolute
            // addresses can be stored.
            request.SetQueryParameter("post_logout_redirect_uri", postLogoutRedirectUri.AbsoluteUri);

            return request;
        }
    }
}
