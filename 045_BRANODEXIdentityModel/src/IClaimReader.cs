/*
 * Turns a response message into a sequence of security claims.
 */
using System.Collections.Generic;
using System.Security.Claims;

namespace BRANODEX.IdentityModel
{
    public interface IClaimReader
    {
        IEnumerable<Claim> Read(IResponseMessage response);
    }
}
