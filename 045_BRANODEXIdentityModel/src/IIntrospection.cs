/*
 * Result of token introspection: whether the token is active, and its claims.
 */
using System.Collections.Generic;
using System.Security.Claims;

namespace BRANODEX.IdentityModel
{
    public interface IIntrospection
    {
        bool Active { get; }
        IEnumerable<Claim> Claims { get; }

    }
}
