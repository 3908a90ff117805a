/*
 * Wraps the claims of user information in a ClaimsPrincipal. Its identity reads names and roles
 * from the ClaimTypes.Name and ClaimTypes.Role URIs, not from the short names the JWT mapper uses.
 */
using System;
using System.Security.Claims;
using System.Security.Principal;

namespace BRANODEX.IdentityModel
{
    public static class UserInformationExtensions
    {
        public static ClaimsPrincipal AsClaimsPrincipal(this IUserInformation userInformation, string authenticationType)
        {
            if (userInformation == null)
            {
                throw new ArgumentNullException(nameof(userInformation));
            }

            return new ClaimsPrincipal(new ClaimsIdentity(userInformation.Claims,
                authenticationType,
                ClaimTypes.Name,
                ClaimTypes.Role));
        }
    }
}
