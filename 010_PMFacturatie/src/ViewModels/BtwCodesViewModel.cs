/*
 * Lists BTW codes in a read-only window and handles creating, editing and deleting them through
 * commands. LoadData loads the related types, accounts and percentages into the shared DbContext,
 * then binds BtwCodes to the context's Local collection. Create and Select open a
 * BtwCodeEditViewModel dialog; when it is confirmed they reload and select the saved code again by
 * ID. Delete asks for confirmation and lets ValidateDelete refuse the removal. It then removes the
 * code's percentage rows and the code itself, saves and reloads.
 */
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    public class BtwCodesViewModel : WindowViewModel
    {
        /// <summary>
        /// Bound to the context's Local collection, so entities added to or removed from the
        /// DbContext show up here without reassigning the property.
        /// </summary>
        private ObservableCollection<BtwCode> btwCodes;
        private BtwCode btwCode;

        public ObservableCollection<BtwCode> BtwCodes
        {
            get { return btwCodes; }
            set
            {
                btwCodes = value;
                RaisePropertyChanged("BtwCodes");
            }
        }

        public BtwCode BtwCode
        {
            get { return btwCode; }
            set
            {
                btwCode = value;
                RaisePropertyChanged("BtwCode");
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        public BtwCodesViewModel()
        {
            WindowTitle = "BTW-tarieven";
            IsReadOnly = true;
        }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand((object param) => Create());
            SelectCommand = new RelayCommand((object param) => Select());
            DeleteCommand = new RelayCommand((object param) => Delete(param as BtwCode));
        }

        protected override void LoadData()
        {
            // Related entities are loaded into the context first, so Entity Framework can fix up
            // the codes' navigation properties from entities it already tracks when the codes
            // arrive.
            DbContext.BtwCodeTypen.OrderBy(b => b.Naam).Load();
            DbContext.Omzetrekeningen.OrderBy(r => r.ID).Load();
            DbContext.BtwRekeningen.OrderBy(r => r.ID).Load();
            DbContext.BtwCodePercentages.Load();
            DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).Load();

            BtwCodes = DbContext.BtwCodes.Local;

            base.LoadData();
        }

        private void Create()
        {
            var dialogViewModel = new BtwCodeEditViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as BtwCodeEditViewModel;
                // The reload comes first so the newly saved code is tracked in Local before it is
                // looked up by the ID the dialog holds.
                LoadData();
                BtwCode = BtwCodes.FirstOrDefault(b => b.ID == dialogViewModel.BtwCode.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            // Does nothing if no code is selected.
            if (BtwCode == null) return;
            var dialogViewModel = new BtwCodeEditViewModel(BtwCode.ID);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                ReloadModel();
                // The selection is restored by looking the ID up again in BtwCodes rather than
                // keeping the old reference; if nothing matches, BtwCode becomes null.
                BtwCode = BtwCodes.FirstOrDefault(b => b.ID == dialogViewModel.BtwCode.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(BtwCode btwCode)
        {
            // Only an explicit true from the confirmation dialog continues; any other result
            // cancels the delete.
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, btwCode)) != true)
            {
                return;
            }

            try
            {
                // A ServiceException from the validation is shown to the user and stops the delete
                // before anything is removed.
                ValidateDelete(btwCode);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }

            // Percentage rows that reference the code by BtwCodeID are removed first, so no
            // percentage is left pointing at a deleted code when the changes are saved.
            foreach (BtwCodePercentage btwCodePercentage in DbContext.BtwCodePercentages.Where(b => b.BtwCodeID == btwCode.ID))
            {
                DbContext.BtwCodePercentages.Remove(btwCodePercentage);
            }

            DbContext.BtwCodes.Remove(btwCode);

            // The removals are only marked on the context until Save runs; LoadData then refreshes
            // the bound list.
            DbContext.Save();
            LoadData();
        }

        /// <summary>
        /// Refuses the delete while any of eight tables still references the code through a
        /// BtwCodeID column, throwing a ServiceException with the same message in each case. The
        /// checks run in order and stop at the first hit: a code used only in Factuurregels passes
        /// the first four queries and throws at the fifth. A code referenced nowhere returns
        /// normally.
        /// </summary>
        private void ValidateDelete(BtwCode btwCode)
        {
            if (DbContext.BtwTypen.Any(b => b.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.WerkcodeBtwTypen.Any(f => f.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.ArtikelBtwTypen.Any(b => b.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.WerkcodegroepBtwTypen.Any(b => b.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.Factuurregels.Any(f => f.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.Factuurspecificatieregels.Any(f => f.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.KortingBtwTypen.Any(f => f.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
            if (DbContext.OpslagBtwTypen.Any(f => f.BtwCodeID == btwCode.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwCode));
            }
        }
    }
}
