/*
 * Lets the user pick one contact person of a single relation from a list narrowed by free-text
 * search. LoadReadOnlyData queries the contact persons into an in-memory list. Changing Zoektekst
 * only refilters that list into FilteredContactpersonen, without going back to the database.
 * Confirming requires a selection.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class ContactpersoonSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// Set once by the constructor; limits the query to contact persons whose RelatieID equals
        /// it.
        /// </summary>
        private int relatieID;
        private Contactpersoon currentContactpersoon;
        /// <summary>
        /// Full result of the last load; stays null until LoadReadOnlyData has run with a context.
        /// </summary>
        private List<Contactpersoon> contactpersonen;
        private List<Contactpersoon> filteredContactpersonen;
        private string zoektekst = "";

        public Contactpersoon CurrentContactpersoon
        {
            get { return currentContactpersoon; }
            set
            {
                currentContactpersoon = value;
                RaisePropertyChanged("CurrentContactpersoon");
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Returning early on an unchanged value skips a needless refilter and change
                // notification.
                if (value == zoektekst)
                {
                    return;
                }
                zoektekst = value;
                FilteredContactpersonen = ZoekContactpersonen();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public List<Contactpersoon> FilteredContactpersonen
        {
            get { return filteredContactpersonen; }
            set
            {
                filteredContactpersonen = value;
                RaisePropertyChanged("FilteredContactpersonen");
            }
        }

        public ContactpersoonSelectViewModel(int relatieID)
        {
            WindowTitle = "Selecteer een contactpersoon";
            IsReadOnly = true;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            this.relatieID = relatieID;
        }

        protected override void LoadReadOnlyData()
        {
            // Without a context nothing is loaded, and the lists stay null.
            if (DbContext == null)
            {
                return;
            }

            DbContext.Aanheffen.Load();
            // Vervallen contact persons are left out. Persoon is loaded eagerly because the search
            // reads its fields. Sorting happens in the query, so the filtered list keeps name
            // order.
            contactpersonen = DbContext.Contactpersonen.Where(r => r.IsVervallen == false && r.RelatieID == relatieID).Include(r => r.Persoon).OrderBy(r => r.Persoon.VolledigeNaam).ToList();
            FilteredContactpersonen = ZoekContactpersonen();
        }

        /// <summary>
        /// Returns null before the first load, and every loaded contact person when Zoektekst is
        /// empty or null. Otherwise a person matches when VolledigeNaam, Roepnaam or BSN contains
        /// the text, ignoring case; for example "jan" matches a VolledigeNaam of "Jansen". Null or
        /// empty fields never match.
        /// </summary>
        private List<Contactpersoon> ZoekContactpersonen()
        {
            if (contactpersonen == null)
            {
                return null;
            }

            List<Contactpersoon> result = (from r in contactpersonen
                                        where string.IsNullOrEmpty(Zoektekst)
                                            || (!string.IsNullOrEmpty(r.Persoon.VolledigeNaam)
                                                && r.Persoon.VolledigeNaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                                            || (!string.IsNullOrEmpty(r.Persoon.Roepnaam)
                                                && r.Persoon.Roepnaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                                            || (!string.IsNullOrEmpty(r.Persoon.BSN)
                                                && r.Persoon.BSN.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                                        select r).ToList();
            return result;
        }

        protected override bool CanConfirm()
        {
            return CurrentContactpersoon != null;
        }
    }
}
