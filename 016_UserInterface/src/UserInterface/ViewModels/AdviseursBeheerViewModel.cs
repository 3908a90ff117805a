/*
 * Feeds the adviser management screen with relations that have an adviser record. It filters them
 * by the inherited active state and the search text, sorts them by search code, and loads the
 * adviser and the addresses with their countries in the same query.
 */
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;

namespace UserInterface.ViewModels
{
	public class AdviseursBeheerViewModel : RelatiesBeheerViewModelBase
	{
		public AdviseursBeheerViewModel()
			: base(RelatieType.Adviseur)
		{
			WindowTitle = "Beheer - Adviseurs";
		}

		protected override System.Collections.Generic.List<Relatie> GetRelaties()
		{
			// IsVervallen != IsActief returns advisers that have not lapsed when IsActief is true,
			// and lapsed ones when it is false. An empty Zoektekst matches every adviser.
			return (from r in DbContext.Relaties.AsNoTracking()
					where
						r.Adviseur != null &&
						r.Adviseur.IsVervallen != IsActief &&
						(
							string.IsNullOrEmpty(Zoektekst) ||
							r.Zoekcode.Contains(Zoektekst) ||
							r.Naam.Contains(Zoektekst) ||
							r.Adviseur.Relatienummer.Contains(Zoektekst)
						)
					orderby r.Zoekcode
					select r)
					.Include(r => r.Adviseur)
					.Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
					.ToList();
		}
	}
}
