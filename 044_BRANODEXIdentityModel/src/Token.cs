/*
 * A bare token value with an optional expiry time.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public class Token : IToken
    {
        public string Value { get; set; }

        public DateTimeOffset? ExpiresOn { get; set; }
    }
}
