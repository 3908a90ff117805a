/*
 * A scope held as its separate token strings.
 */
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    public interface IScope
    {
        IEnumerable<string> Tokens { get; }
    }
}
