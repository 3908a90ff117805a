/*
 * Lets the user pick one Functie from the full list, narrowed by a search text typed into the
 * dialog. LoadReadOnlyData reads every function once, sorted by name, and each change of Zoektekst
 * recomputes FilteredFuncties from that in-memory list. Confirming needs a selected
 * CurrentFunctie.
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
    public class FunctieSelectViewModel : DialogViewModel
    {
        #region Fields

        /// <summary>
        /// Starts empty so that the first filter pass shows every function.
        /// </summary>
        private string zoektekst = "";
        private Functie currentFunctie;
        private List<Functie> functies;
        private List<Functie> filteredFuncties;

        #endregion

        #region Properties

        public Functie CurrentFunctie
        {
            get { return currentFunctie; }
            set
            {
                currentFunctie = value;

                RaisePropertyChanged("CurrentFunctie");
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Unchanged text returns early, which skips both the refilter and the change
                // notification.
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;

                // Filters the already loaded list, so this assumes LoadReadOnlyData has run.
                FilteredFuncties = ZoekFuncties();
  
                RaisePropertyChanged("Zoektekst");
            }
        }

        public List<Functie> FilteredFuncties
        {
            get { return filteredFuncties; }
            set
            {
                filteredFuncties = value;

                RaisePropertyChanged("FilteredFuncties");
            }
        }

        #endregion

        #region Constructors

        public FunctieSelectViewModel()
            : base()
        {
            WindowTitle = "Selecteer een functie";
            IsReadOnly = true;
            InitialWidth = 400;
            InitialHeight = 700;
            Image = @"pack://application:,,,/PM.Images;component/Dark/Search48.png";
        }

        #endregion

        #region Methods


        protected override void LoadReadOnlyData()
        {
            // Read once; later searches filter this list and never query the database again.
            functies = DbContext.Functies.OrderBy(f => f.Naam).ToList();
            FilteredFuncties = ZoekFuncties();
        }

        private List<Functie> ZoekFuncties()
        {
            // With empty search text every function is kept. Otherwise Naam must contain the text
            // without regard to case, for example "dir" matches "Directeur", and functions without
            // a name are dropped. The sort by Naam is preserved.
            return this.functies
                .Where(e => string.IsNullOrEmpty(Zoektekst) ||
                    (!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
                .ToList();
        }

        protected override bool CanConfirm()
        {
            // Confirming is only possible once a function is selected; the search text plays no
            // part.
            return (CurrentFunctie != null);
        }

        #endregion
    }
}
