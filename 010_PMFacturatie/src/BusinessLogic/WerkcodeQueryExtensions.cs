/*
 * Applies an optional sub-work-code filter to a Werkcode query. A null flag returns the query
 * unfiltered.
 */
using BRANODEX.Facturatie.Domain;
using System.Linq;

namespace PM_Facturatie.BusinessLogic
{
    public static class WerkcodeQueryExtensions
    {
        public static IQueryable<Werkcode> WhereFilter(this IQueryable<Werkcode> query, bool? isSubwerkcode)
        {
            if (!isSubwerkcode.HasValue) return query;

            // With a value, only rows whose IsSub equals it remain.
            return query.Where(w => w.IsSub == isSubwerkcode);
        }
    }
}
