using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Domain;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Management list of tax offices, i.e. relaties that have a Belastingdienst record.
    /// </summary>
    public class BelastingdienstenBeheerViewModel : RelatiesBeheerViewModelBase
    {
        public BelastingdienstenBeheerViewModel()
            : base(RelatieType.Belastingdienst)
        {
            WindowTitle = "Beheer - Belastingdienst kantoren";
        }

        protected override List<Relatie> GetRelaties()
        {
            // The town search only looks at addresses with AdresTypeID 1, as for the other
            // government bodies.
            return DbContext.Relaties.AsNoTracking()
                .Where(r => r.Belastingdienst != null && r.Belastingdienst.IsVervallen != IsActief
                    && (string.IsNullOrEmpty(Zoektekst) || r.Zoekcode.Contains(Zoektekst)
                     || r.Naam.Contains(Zoektekst) || r.RelatieAdressen.Any(ra => ra.AdresTypeID == (int)AdresType.Vestiging && ra.Adres.Plaats.Contains(Zoektekst))))
                .Include(r => r.Belastingdienst)
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode)
                .ToList();
        }
    }
}
