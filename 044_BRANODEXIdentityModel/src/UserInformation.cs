/*
 * Holds the claims returned for a user. The parameterless constructor gives an empty set, and the
 * other constructor rejects null, so Claims is not null after either one.
 */
using System;
using System.Collections.Generic;
using System.Security.Claims;
using System.Security.Principal;

namespace BRANODEX.IdentityModel
{
    public class UserInformation : IUserInformation
    {
        public UserInformation()
        {
            Claims = Array.Empty<Claim>();
        }

        public UserInformation(IEnumerable<Claim> claims)
        {
            Claims = claims ?? throw new ArgumentNullException(nameof(claims));
        }

        public IEnumerable<Claim> Claims { get; }
    }
}
