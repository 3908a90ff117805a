/*
 * Offers a searchable list of Entiteit records to pick one from. LoadReadOnlyData fetches the
 * entities whose IsActief matches the dialog's IsActief flag, sorted by Naam, and caches them.
 * ZoekEntiteiten then filters that cache in memory by Zoektekst. Changing Zoektekst only refilters
 * the cache, while toggling IsActief reloads from the database and then refilters. Confirm needs a
 * selected CurrentEntiteit.
 */
using System.Collections.Generic;
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class EntiteitSelectViewModel : DialogViewModel
    {
        #region ModelPropertys

        private Entiteit currentEntiteit;
        public Entiteit CurrentEntiteit
        {
            get { return currentEntiteit; }
            set
            {
                currentEntiteit = value;
                RaisePropertyChanged(nameof(CurrentEntiteit));
            }
        }

        private string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // An unchanged value returns early, so it triggers no refilter and no
                // notification.
                if (value == zoektekst) return;

                zoektekst = value;
                // ZoekEntiteiten reads the cached list, so this step relies on LoadReadOnlyData
                // having run first.
                FilteredEntiteiten = ZoekEntiteiten();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        /// <summary>
        /// Defaults to true, so the dialog first shows only active entities.
        /// </summary>
        private bool isActief = true;
        public bool IsActief
        {
            get { return isActief; }
            set
            {
                if (value == isActief)
                    return;

                isActief = value;
                // The active flag is part of the database query, so a toggle reloads the cache
                // instead of only refiltering it.
                LoadReadOnlyData();
                RaisePropertyChanged(nameof(IsActief));
            }
        }

        private List<Entiteit> entiteiten;
        private List<Entiteit> filteredEntiteiten;
        public List<Entiteit> FilteredEntiteiten
        {
            get { return filteredEntiteiten; }
            set
            {
                filteredEntiteiten = value;
                RaisePropertyChanged(nameof(FilteredEntiteiten));
            }
        }
        #endregion
        

        public EntiteitSelectViewModel()
        {
            this.WindowTitle = "Selecteer een entiteit";
            this.IsReadOnly = true;
            this.InitialWidth = 400;
            this.InitialHeight = 700;

            this.Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        protected override void LoadReadOnlyData()
        {
            entiteiten = DbContext.Entiteiten.Where(e=>e.IsActief == IsActief).OrderBy(e=>e.Naam).ToList();
            FilteredEntiteiten = ZoekEntiteiten();
        }

        private List<Entiteit> ZoekEntiteiten()
        {
            // An empty or null Zoektekst returns the whole cache. Otherwise names are matched
            // case-insensitively as substrings, so "bv" matches "Holding BV", and entities with no
            // Naam are left out.
            return entiteiten.Where(e =>
                    string.IsNullOrEmpty(Zoektekst) ||
                    (!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                   ).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentEntiteit != null;
        }

    }
}
