/*
 * Holds a user's claims as a sequence.
 */
using System.Collections.Generic;
using System.Security.Claims;

namespace BRANODEX.IdentityModel
{
    public interface IUserInformation
    {
        IEnumerable<Claim> Claims { get; }
    }
}
