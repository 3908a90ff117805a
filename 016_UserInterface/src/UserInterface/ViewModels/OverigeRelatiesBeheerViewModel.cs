/*
 * Lists the "overige" relations: those that are none of klant, leverancier, adviseur, Kvk,
 * Belastingdienst, Uwv or prospect. The base class calls GetRelaties whenever the type, the active
 * flag or the search text changes.
 */
namespace UserInterface.ViewModels
{
    using System.Collections.Generic;
    using System.Data.Entity;
    using System.Linq;
    using BRANODEX.Domain;

    public class OverigeRelatiesBeheerViewModel : RelatiesBeheerViewModelBase
    {
        public OverigeRelatiesBeheerViewModel()
        : base(RelatieType.OverigeRelatie)
        {
            this.WindowTitle = "Beheer - Overige relaties";
        }

        protected override List<Relatie> GetRelaties()
        {
            // IsOverigeVervallen != IsActief shows relations that have not lapsed when IsActief is
            // true, and lapsed ones when it is false. Search text matches either Zoekcode or Naam,
            // and addresses with their country are loaded in the same query for display.
            return DbContext.Relaties.AsNoTracking()
                .Where(r => r.Klant == null && r.Leverancier == null && r.Adviseur == null && r.Kvk == null && r.Belastingdienst == null && r.Uwv == null && r.IsProspect == false && r.IsOverigeVervallen != this.IsActief && (string.IsNullOrEmpty(Zoektekst) || r.Zoekcode.Contains(Zoektekst) || r.Naam.Contains(Zoektekst)))
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode)
                .ToList();
        }
    }
}
