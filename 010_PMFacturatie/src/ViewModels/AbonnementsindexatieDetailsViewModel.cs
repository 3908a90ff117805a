/*
 * Read-only dialog view model that shows a single AbonnementIndexatie. The constructor sets
 * IsReadOnly and turns off IsOkCancel, then stores the entry in a property that raises change
 * notification. ShowDetails in the confirm dialog creates it for the chosen entry.
 */
using BRANODEX.Facturatie.Domain.Extensions.Entities;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementsindexatieDetailsViewModel : DialogViewModel
    {
        #region Properties

        private AbonnementIndexatie abonnementIndexatie;
        public AbonnementIndexatie AbonnementIndexatie
        {
            get { return abonnementIndexatie; }
            private set { abonnementIndexatie = value; RaisePropertyChanged("AbonnementIndexatie"); }
        }

        #endregion

        #region Constructor

        public AbonnementsindexatieDetailsViewModel(AbonnementIndexatie abonnementIndexatie)
        {
            WindowTitle = "Abonnementsindexatie details";
            IsReadOnly = true;
            IsOkCancel = false;
            InitialWidth = 980;
            InitialHeight = 700;

            AbonnementIndexatie = abonnementIndexatie;
        }

        #endregion
    }
}
