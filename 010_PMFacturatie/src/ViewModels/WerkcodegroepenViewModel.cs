/*
 * Lists all work-code groups sorted by name and opens an edit dialog to create or change one. A
 * deletion goes through a confirmation and then a reference check before it is removed and saved.
 * After a dialog is confirmed the list is reloaded and the affected group is selected again by ID.
 * The same reference check also runs in OnSaving for every group the change tracker marks as
 * deleted.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Windows.Input;
using BRANODEX;

namespace PM_Facturatie.ViewModels
{
    public class WerkcodegroepenViewModel : WindowViewModel
    {
        private List<Werkcodegroep> werkcodegroepen;
        private Werkcodegroep werkcodegroep;

        public List<Werkcodegroep> Werkcodegroepen
        {
            get
            {
                return werkcodegroepen;
            }
            set
            {
                werkcodegroepen = value;
                RaisePropertyChanged("Werkcodegroepen");
            }
        }
        public Werkcodegroep Werkcodegroep
        {
            get
            {
                return werkcodegroep;
            }
            set
            {
                werkcodegroep = value;
                RaisePropertyChanged("Werkcodegroep");
            }
        }

        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }

        public WerkcodegroepenViewModel()
        {
            WindowTitle = "Werkcodegroepen";
            // The window itself is read-only; editing happens in the dialog opened by Create or
            // Select.
            IsReadOnly = true;
        }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(x => Create());
            SelectCommand = new RelayCommand(x => Select());
            // Delete is enabled only for a non-null group whose IsPlandatum is false.
            DeleteCommand = new RelayCommand(x => Delete(x as Werkcodegroep), x => x != null && !((Werkcodegroep)x).IsPlandatum);
        }

        protected override void LoadData()
        {
            Werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
            // Load pulls the VAT-type links into the context without assigning them anywhere, so
            // they are already tracked when the groups are shown.
            DbContext.WerkcodegroepBtwTypen.OrderBy(w => w.BtwType.Naam).Load();
            base.LoadData();
        }

        private void Create()
        {
            var dialogViewModel = new WerkcodegroepEditViewModel();
            // Reloads the whole list and reselects by ID, because the new group's ID is known only
            // after the dialog has saved it.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as WerkcodegroepEditViewModel;
                LoadData();
                Werkcodegroep = Werkcodegroepen.FirstOrDefault(w => w.ID == dialogViewModel.Werkcodegroep.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Select()
        {
            if (Werkcodegroep == null)
                return;
            // Passes the selected ID together with the IDs of every listed group in their current
            // order.
            var dialogViewModel = new WerkcodegroepEditViewModel(Werkcodegroep.ID, Werkcodegroepen.Select(w => w.ID).ToList());
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                ReloadModel();
                Werkcodegroep = Werkcodegroepen.FirstOrDefault(w => w.ID == dialogViewModel.Werkcodegroep.ID);
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void Delete(Werkcodegroep werkcodegroep)
        {
            // If the dialog is cancelled or returns no answer, GetValueOrDefault gives false and
            // nothing is deleted.
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, werkcodegroep)).GetValueOrDefault())
                return;

            try
            {
                // If the check throws, its message is shown and the group stays in the context and
                // the list.
                ValidateDelete(werkcodegroep);
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return;
            }

            DbContext.Werkcodegroepen.Remove(werkcodegroep);
            DbContext.Save();
            LoadData();
        }

        private void ValidateDelete(Werkcodegroep werkcodegroep)
        {
            // Groups flagged IsAdded skip the reference checks entirely.
            if (werkcodegroep.IsAdded)
                return;

            // Deletion is refused when any work code or article still points at this group's ID;
            // both cases use the same message.
            if (DbContext.Werkcodes.Any(w => w.WerkcodegroepID == werkcodegroep.ID))
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, werkcodegroep));

            else if (DbContext.Artikelen.Any(a => a.WerkcodegroepID == werkcodegroep.ID))
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, werkcodegroep));
        }

        protected override bool OnSaving()
        {
            try
            {
                // The list is copied with ToList before the loop. At the first group that fails
                // the check, its message is shown and false is returned, stopping the save.
                var deletedItems = DbContext.ChangeTracker.Entries<Werkcodegroep>().Where(e => e.State == System.Data.Entity.EntityState.Deleted).ToList();
                foreach (var item in deletedItems)
                {
                    var deleteWerkcodegroep = item.Entity;
                    ValidateDelete(deleteWerkcodegroep);
                }
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return false;
            }
            return true;
        }
    }
}
