/*
 * Dialog view model that lists AbonnementIndexatie entries for the user to confirm. DetailsCommand
 * opens a read-only details dialog for one entry. CanConfirm allows confirming only when the list
 * holds at least one entry.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain.Extensions.Entities;
using PM_Facturatie.MVVM;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class AbonnementsindexatieConfirmViewModel : DialogViewModel
    {
        #region Properties

        private List<AbonnementIndexatie> abonnementIndexaties;
        public List<AbonnementIndexatie> AbonnementIndexaties
        {
            get { return abonnementIndexaties; }
            // The setter is private, so the list can only be set in the constructor, and setting
            // it raises change notification for bindings.
            private set { abonnementIndexaties = value; RaisePropertyChanged("AbonnementIndexaties"); }
        }

        /// <summary>
        /// Gets the details command.
        /// </summary>
        /// <value>The details command.</value>
        public ICommand DetailsCommand { get; private set; }

        #endregion

        #region Constructor

        public AbonnementsindexatieConfirmViewModel(List<AbonnementIndexatie> abonnementIndexaties)
        {
            WindowTitle = "Abonnementsindexatie bevestigen";
            InitialWidth = 980;
            InitialHeight = 700;

            AbonnementIndexaties = abonnementIndexaties;
        }

        #endregion

        #region Methods

        protected override void CreateCommands()
        {
            // The parameter is cast with as, so a null parameter or one of another type reaches
            // ShowDetails as null, which returns without opening anything.
            DetailsCommand = new RelayCommand(
                param => ShowDetails(param as AbonnementIndexatie));
        }

        /// <summary>
        /// Shows the details.
        /// </summary>
        /// <param name="abonnementIndexatie">The subscription indexation.</param>
        private void ShowDetails(AbonnementIndexatie abonnementIndexatie)
        {
            if (abonnementIndexatie == null)
                return;

            var vm = new AbonnementsindexatieDetailsViewModel(abonnementIndexatie);
            // The details view model gets the same AbonnementIndexatie instance that is in the
            // list and is shown as a dialog through WindowService.Current.
            WindowService.Current.ShowDialog(vm);
        }

        #endregion

        /// <summary>
        /// Returns false for a null or empty list. For example, a list of three entries returns
        /// true and an empty list returns false.
        /// </summary>
        protected override bool CanConfirm()
        {
            return AbonnementIndexaties != null && AbonnementIndexaties.Any();
        }
    }
}
