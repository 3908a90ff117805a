/*
 * Provides a searchable, read-only pick list of group names for a dialog. On load it fills the
 * list from the years returned by HelperService or from the invoice descriptions of all
 * Werkcodegroepen, depending on the level given to the constructor. Every change of the search
 * text re-filters the list into FilteredGroepen. The dialog can be confirmed once CurrentGroep
 * holds a value.
 */
namespace PM_Facturatie.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using BRANODEX;
    using PM_Facturatie.BusinessLogic;
    using PM_Facturatie.MVVM;

    public class FactuurgroepSelectViewModel : DialogViewModel
    {
        #region Fields
        
        /// <summary>
        /// Selects the source in LoadReadOnlyData: 1 gives years, 2 gives work-code group
        /// descriptions, and any other value leaves groepen null.
        /// </summary>
        int groepniveauID;

        string zoektekst = "";

        string currentGroep;

        List<string> groepen;

        List<string> filteredGroepen;

        #endregion

        #region Properties

        public string CurrentGroep
        {
            get { return this.currentGroep; }

            set
            {
                this.currentGroep = value;
                this.RaisePropertyChanged("CurrentGroep");
            }
        }

        public string Zoektekst
        {
            get { return this.zoektekst; }

            set
            {
                // Assigning the same text again returns early, so no re-filter or notification
                // happens.
                if (value == this.zoektekst)
                {
                    return;
                }

                // The field must change before filtering, because ZoekGroepen reads the search
                // text back through the property.
                this.zoektekst = value;

                this.FilteredGroepen = this.ZoekGroepen();

                this.RaisePropertyChanged("Zoektekst");
            }
        }

        public List<string> FilteredGroepen
        {
            get { return this.filteredGroepen; }

            set
            {
                this.filteredGroepen = value;
                this.RaisePropertyChanged("FilteredGroepen");
            }
        }

        #endregion

        #region Constructors

        public FactuurgroepSelectViewModel(int groepniveauID)
        {
            this.WindowTitle = "Selecteer een hoofdgroep";
            this.IsReadOnly = true;
            this.InitialWidth = 400;
            this.InitialHeight = 700;
            this.Image = "pack://application:,,,/PM.Images;component/Dark/Search48.png";

            this.groepniveauID = groepniveauID;
        }

        #endregion

        protected override void LoadReadOnlyData()
        {
            switch (groepniveauID)
            {
                case 1:
                    groepen = HelperService.GetJaren().Select(j => j.ToString()).ToList();
                    break;
                case 2:
                    // ToList materializes the whole set first, so descriptions are projected and
                    // sorted in memory by the default string order.
                    groepen = DbContext.Werkcodegroepen.ToList().Select(w => w.Factuuromschrijving).OrderBy(w => w).ToList();
                    break;
            }

            FilteredGroepen = ZoekGroepen();
        }

        private List<string> ZoekGroepen()
        {
            // Returns null while no source list is loaded. Otherwise empty search text keeps every
            // entry, nulls included, and other text keeps entries containing it in any case, so
            // "ab" matches "ABC".
            return groepen == null ? null : groepen
                .Where(g => string.IsNullOrEmpty(this.Zoektekst) || g != null && g.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase)).ToList();
        }

        protected override bool CanConfirm()
        {
            return this.CurrentGroep != null;
        }
    }
}
