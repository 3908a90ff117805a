using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Extensions
{
    public static class AbonnementregelQueryExtensions
    {
        /// <summary>
        /// Filters on the active flag of the lines: null keeps every line.
        /// </summary>
        public static IQueryable<Abonnementregel> WhereIsActief(this IQueryable<Abonnementregel> query, bool? isActief)
        {
            if (!isActief.HasValue)
                return query;
            var actief = isActief.Value;
            return query.Where(a => a.IsActief == actief);
        }
    }
}
