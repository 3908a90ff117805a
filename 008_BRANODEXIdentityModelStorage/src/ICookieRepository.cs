/*
 * Declares cookie storage keyed by authority and name; Count, Get and Remove work on one authority
 * or one named cookie, and mutators return ICookieRepository for chaining.
 */
using System.Collections.Generic;

namespace BRANODEX.IdentityModel.Storage
{
    public interface ICookieRepository
    {
        int Count(string authority);
        int Count(string authority, string name);

        ICookie Get(string authority, string name);

        IEnumerable<ICookie> Get(string authority);

        ICookieRepository AddOrUpdate(ICookie cookie);
        
        ICookieRepository Remove(string authority);
        ICookieRepository Remove(string authority, string name);

        ICookieRepository Clear();
    }
}
