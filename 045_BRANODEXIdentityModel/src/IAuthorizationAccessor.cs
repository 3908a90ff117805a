/*
 * Exposes the current claims principal and lets callers sign in or out.
 */
using System.Security.Claims;

namespace BRANODEX.IdentityModel
{
    public interface IAuthorizationAccessor
    {
        ClaimsPrincipal GetClaimsPrincipal();

        void SignIn();

        void SignOut();
    }
}
