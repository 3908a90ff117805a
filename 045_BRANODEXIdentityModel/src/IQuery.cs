/*
 * A URL query held as a map from each key to its values.
 */
using System.Collections.Generic;

namespace BRANODEX.IdentityModel
{
    public interface IQuery
    {
        IDictionary<string, IEnumerable<string>> Parameters { get; }
    }
}
