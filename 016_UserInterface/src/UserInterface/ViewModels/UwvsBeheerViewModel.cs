/*
 * Lists UWV office relations for a management screen by handing RelatieType.Uwv to the shared base
 * and supplying its query; GetRelaties reads IsActief and Zoektekst each time it runs.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Viewmodel voor het beheer van UWVs
    /// </summary>
    public class UwvsBeheerViewModel : RelatiesBeheerViewModelBase
    {
        #region Constructors

        /// <summary>
        /// Initialiseert een nieuwe instantie van het UwvsBeheerViewModel-type
        /// </summary>
        public UwvsBeheerViewModel() : base(RelatieType.Uwv)
        {
            WindowTitle = "Beheer - UWV-kantoren";
        }

        #endregion

        #region Overridden methods

        protected override List<Relatie> GetRelaties()
        {
            // Keeps relations with a Uwv whose IsVervallen differs from IsActief, so IsActief true
            // yields non-lapsed offices; an empty Zoektekst skips text matching, otherwise
            // Zoekcode, Naam or a Vestiging address's Plaats must contain it.
            return DbContext.Relaties
                .AsNoTracking()
                .Where(r => r.Uwv != null && r.Uwv.IsVervallen != IsActief && (string.IsNullOrEmpty(Zoektekst) ||
                    r.Zoekcode.Contains(Zoektekst) ||
                    r.Naam.Contains(Zoektekst) ||
                    r.RelatieAdressen.Any(ra => ra.AdresTypeID == (int)AdresType.Vestiging && ra.Adres.Plaats.Contains(Zoektekst))))
                .Include(r => r.Uwv)
                .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                .OrderBy(r => r.Zoekcode).ToList();
        }

        #endregion
    }
}
