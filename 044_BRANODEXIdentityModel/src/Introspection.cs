/*
 * Result of token introspection: an active flag fixed at construction and a set of claims that
 * defaults to an empty list.
 */
using System.Collections.Generic;
using System.Security.Claims;

namespace BRANODEX.IdentityModel
{
    public class Introspection : IIntrospection
    {
        public IEnumerable<Claim> Claims { get; } = new List<Claim>();

        public Introspection(bool active)
        {
            Active = active;
        }

        public Introspection(bool active, IEnumerable<Claim> claims)
            : this(active)
        {
            // Overwrites the default list with whatever is passed, null included.
            Claims = claims;
        }

        public bool Active { get; }
    }
}
