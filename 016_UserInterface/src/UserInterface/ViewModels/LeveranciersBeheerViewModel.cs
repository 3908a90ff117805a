using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Management list of suppliers, i.e. relaties that have a Leverancier record.
    /// </summary>
    public class LeveranciersBeheerViewModel : RelatiesBeheerViewModelBase
    {
        public LeveranciersBeheerViewModel()
            : base(RelatieType.Leverancier)
        {
            WindowTitle = "Beheer - Leveranciers";
        }

        protected override List<Relatie> GetRelaties()
        {
            // IsVervallen != IsActief keeps active suppliers when IsActief is true and lapsed ones
            // when it is false. Text matches search code or name.
            return DbContext.Relaties.AsNoTracking()
                .Where(r => r.Leverancier != null && r.Leverancier.IsVervallen != IsActief
                    && (string.IsNullOrEmpty(Zoektekst) || r.Zoekcode.Contains(Zoektekst) || r.Naam.Contains(Zoektekst)))
                .Include(r => r.Leverancier)
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode)
                .ToList();
        }
    }
}
