/*
 * Filters an article query on its sub-article flag when a value is given; null returns the query
 * unfiltered.
 */
using BRANODEX.Facturatie.Domain;
using System.Linq;

namespace PM_Facturatie.BusinessLogic
{
	public static class ArtikelQueryExtensions
	{
		public static IQueryable<Artikel> WhereFilter(this IQueryable<Artikel> query, bool? isSubArtikel)
		{
			if (!isSubArtikel.HasValue)
			{
				return query;
			}
			return query.Where(a => a.IsSub == isSubArtikel);
		}
	}
}
