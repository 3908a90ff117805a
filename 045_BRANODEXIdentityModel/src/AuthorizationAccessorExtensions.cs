/*
 * Treats a caller as authenticated exactly when the accessor returns a non-null claims principal;
 * the principal's identities and claims are not checked.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static class AuthorizationAccessorExtensions
    {
        public static bool IsAuthenticated(this IAuthorizationAccessor authorization)
        {
            if (authorization == null)
            {
                throw new ArgumentNullException(nameof(authorization));
            }

            var claimsPrincipal = authorization.GetClaimsPrincipal();

            return claimsPrincipal != null;
        }
    }
}
