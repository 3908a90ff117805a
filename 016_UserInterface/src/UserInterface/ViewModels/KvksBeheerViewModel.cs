/*
 * Lists relations that carry KVK office data for the management screen, filtered on active state
 * and an optional search text.
 */
using BRANODEX;
using BRANODEX.Domain;
using System.Data.Entity;
using System.Linq;
using System.Collections.Generic;

namespace UserInterface.ViewModels
{
    public class KvksBeheerViewModel : RelatiesBeheerViewModelBase
    {
        #region Constructor

        public KvksBeheerViewModel() : base(RelatieType.KVK)
        {
            WindowTitle = "Beheer - Kamer van Koophandel kantoren";
        }

        #endregion

        #region Protected methods

        protected override List<Relatie> GetRelaties()
        {
            // IsVervallen != IsActief selects non-expired offices when IsActief is true and
            // expired ones when it is false. An empty Zoektekst matches every office; otherwise
            // the zoekcode, the name or the city of a Vestiging address must contain it.
            // AsNoTracking keeps the results out of change tracking.
            return DbContext.Relaties.AsNoTracking()
                .Where(r => r.Kvk != null && r.Kvk.IsVervallen != IsActief
                    && (string.IsNullOrEmpty(Zoektekst) || r.Zoekcode.Contains(Zoektekst)
                     || r.Naam.Contains(Zoektekst) || r.RelatieAdressen.Any(ra => ra.AdresTypeID == (int)AdresType.Vestiging && ra.Adres.Plaats.Contains(Zoektekst))))
                .Include(r => r.Kvk)
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode)
                .ToList();
        }

        #endregion
    }
}
