/*
 * Dialog model for choosing either every staff member (IsSelectAll) or one specific Personeelslid.
 * The single member is picked through a nested PersoneelslidSelectViewModel dialog opened via
 * WindowService. Switching select-all on clears any member already chosen. Confirming is allowed
 * once select-all is on or a member is set.
 */
using BRANODEX;
using PM_Facturatie.MVVM;
using System.Windows;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class PersoneelslidMultiSelectViewModel : DialogViewModel
    {
        #region Members

        bool isSelectAll;
        BRANODEX.Facturatie.Domain.Personeelslid personeelslid;

        #endregion


        public bool IsSelectAll
        {
            get { return isSelectAll; }
            set
            {
                // The field must be stored before SetControlState runs, because SetControlState
                // reads IsSelectAll to decide whether to clear Personeelslid.
                isSelectAll = value;
                SetControlState();
                RaisePropertyChanged("IsSelectAll");
            }
        }


        public BRANODEX.Facturatie.Domain.Personeelslid Personeelslid
        {
            get { return personeelslid; }
            set
            {
                personeelslid = value;
                RaisePropertyChanged("Personeelslid");
            }
        }


        public ICommand SelectPersoneelslidCommand { get; private set; }
        public ICommand ClearPersoneelslidCommand { get; private set; }


        public PersoneelslidMultiSelectViewModel()
        {
            WindowTitle = "Selecteer personeel";

            IsReadOnly = true;
            InitialWidth = 600;
            InitialHeight = 300;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }


        protected override void CreateCommands()
        {
            SelectPersoneelslidCommand = new RelayCommand(param => SelectPersoneelslid());
            // Clearing is enabled only while a member is set. Setting it to null raises the
            // property change so bindings and CanConfirm re-evaluate.
            ClearPersoneelslidCommand = new RelayCommand(param => Personeelslid = null, param => Personeelslid != null);
            base.CreateCommands();
        }


        private void SelectPersoneelslid()
        {
            var dialogViewModel = new PersoneelslidSelectViewModel();
            // Personeelslid is copied only when the nested dialog is confirmed. Cancelling leaves
            // the previous selection untouched.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoneelslidSelectViewModel;
                Personeelslid = dialogViewModel.CurrentPersoneelslid;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }


        private void SetControlState()
        {
            // Switching select-all off keeps Personeelslid null. The user must then pick a member
            // before confirming.
            if (IsSelectAll)
            {
                Personeelslid = null;
            }
        }


        protected override bool CanConfirm()
        {
            // This reduces to IsSelectAll || Personeelslid != null. The extra !IsSelectAll check
            // changes no outcome.
            return IsSelectAll || !IsSelectAll && Personeelslid != null;
        }
    }
}
