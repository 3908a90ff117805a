/*
 * A token string and an expiry that may be left null.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public interface IToken
    {
        string Value { get; set; }
        DateTimeOffset? ExpiresOn { get; set; }
    }
}
