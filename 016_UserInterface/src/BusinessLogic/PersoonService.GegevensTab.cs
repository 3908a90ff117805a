/*
 * Loads every Aanhef sorted by Naam and moves the entries with ID 19 and ID 3 to the front of the
 * list when they exist.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;

namespace BusinessLogic
{
    partial class PersoonService
    {
        public List<Aanhef> GetAanheffen()
        {
            List<Aanhef> aanheffen = dbContext.Aanheffen.OrderBy(a => a.Naam).ToList();

            Aanhef aanhef = aanheffen.SingleOrDefault(a => a.ID == 19);
            if (aanhef != null)
            {
                aanheffen.Remove(aanhef);
                aanheffen.Insert(0, aanhef);
            }

            // This runs after the ID 19 step and also inserts at index 0, so ID 3 ends up first.
            // For example, [A, 3, B, 19] becomes [19, A, 3, B] and then [3, 19, A, B].
            aanhef = aanheffen.SingleOrDefault(a => a.ID == 3);
            if (aanhef != null)
            {
                aanheffen.Remove(aanhef);
                aanheffen.Insert(0, aanhef);
            }

            return aanheffen;
        }
    }
}
