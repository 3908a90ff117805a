/*
 * Lists customer VAT types sorted by name and lets the user create, edit or delete them through
 * dialogs. LoadData loads VAT codes, code types and VAT types into the shared DbContext and binds
 * the context's Local collection, so entities the context tracks show up without rebuilding the
 * list. Delete asks for confirmation and then refuses a VAT type that Klanten or any of the
 * WerkcodeBtwTypen, WerkcodegroepBtwTypen, ArtikelBtwTypen, KortingBtwTypen or OpslagBtwTypen sets
 * still reference, showing the message instead of removing it.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System.Data.Entity;

namespace PM_Facturatie.ViewModels
{
    public class BtwTypenViewModel : WindowViewModel
    {
        /// <summary>
        /// Holds the context's Local view, which is an ObservableCollection, so additions and
        /// removals tracked by DbContext appear in the bound list.
        /// </summary>
        private ObservableCollection<BtwType> btwTypen;
        public ObservableCollection<BtwType> BtwTypen
        {
            get { return btwTypen; }
            set
            {
                btwTypen = value;
                RaisePropertyChanged("BtwTypen");
            }
        }

        private BtwType btwType;
        public BtwType BtwType
        {
            get { return btwType; }
            set
            {
                btwType = value;
                RaisePropertyChanged("BtwType");
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        public BtwTypenViewModel()
            : base()
        {
            WindowTitle = "Klant BTW-typen";
            IsReadOnly = true;
        }

        #region Base overrides

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => { Create(); });
            SelectCommand = new RelayCommand(param => { Select(); });
            DeleteCommand = new RelayCommand(param => { Delete(param as BtwType); });
        }

        protected override void LoadData()
        {
            // Codes and code types are loaded first, so they are already tracked when the VAT
            // types are displayed.
            DbContext.BtwCodes.Load();
            DbContext.BtwCodeTypen.Load();
            // OrderBy only orders the rows as they are loaded; Local keeps tracked entities in its
            // own order, so a VAT type added later is not sorted in by name.
            DbContext.BtwTypen.OrderBy(b => b.Naam).Load();
            BtwTypen = DbContext.BtwTypen.Local;

            base.LoadData();
        }

        #endregion

        #region Commands

        private void Create()
        {
            var dialogViewModel = new BtwTypeEditViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as BtwTypeEditViewModel;

                // LoadData assigns BtwTypen to the Local collection again, and the new VAT type is
                // then selected by the ID taken from the dialog.
                LoadData();
                BtwType = BtwTypen.FirstOrDefault(b => b.ID == dialogViewModel.BtwType.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            // Does nothing if no VAT type is selected.
            if (BtwType == null) return;
            var dialogViewModel = new BtwTypeEditViewModel(BtwType.ID);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                ReloadModel();
                BtwType = BtwTypen.FirstOrDefault(b => b.ID == dialogViewModel.BtwType.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(BtwType btwType)
        {
            // Only an explicit true confirms; a null or false result cancels.
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, btwType)) != true) return;

            try
            {
                ValidateDelete(btwType);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }
            
            // Save writes the removal, and LoadData then reloads the list from the database.
            DbContext.BtwTypen.Remove(btwType);
            DbContext.Save();

            LoadData();
        }

        private void ValidateDelete(BtwType btwType)
        {
            // A VAT type with IsAdded set returns at once, so none of the reference checks run for
            // it.
            if (btwType.IsAdded) return;

            // Each Any query runs against the database; the first set that still references the ID
            // throws with DeleteDeniedMessage, and the later checks are not run. Example: a VAT
            // type used by one customer is refused at this first check.
            if (DbContext.Klanten.Any(k => k.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
            if (DbContext.WerkcodeBtwTypen.Any(b => b.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
            if (DbContext.WerkcodegroepBtwTypen.Any(b => b.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
            if (DbContext.ArtikelBtwTypen.Any(b => b.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
            if (DbContext.KortingBtwTypen.Any(b => b.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
            if (DbContext.OpslagBtwTypen.Any(b => b.BtwTypeID == btwType.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, btwType));
            }
        }

        #endregion
    }
}
