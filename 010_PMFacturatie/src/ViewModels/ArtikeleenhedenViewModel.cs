/*
 * Maintains the list of article units bound to the window, backed by the Entity Framework Local
 * collection of the context. Adding and removing go straight through the context's set, so the
 * bound collection follows each change without a reload; nothing is saved here. A unit that some
 * article references through EenheidID can't be deleted: the check runs when the user deletes and
 * again in OnSaving for every unit the change tracker marks Deleted.
 */
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Windows.Input;

namespace PM_Facturatie.ViewModels
{
    public class ArtikeleenhedenViewModel : WindowViewModel
    {
        #region Fields and properties

        private ObservableCollection<Artikeleenheid> artikeleenheden;

        #endregion

        #region Constructors

        public ArtikeleenhedenViewModel()
        {
            WindowTitle = "Artikeleenheden";
        }

        #endregion

        #region Methodes

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand((param) =>
            {
                Create();
            });
            DeleteCommand = new RelayCommand((param) =>
            {
                Delete(param as Artikeleenheid);
            });
        }

        protected override void LoadData()
        {
            // Load only fills the context; Local then holds the tracked units, and EF keeps it in
            // step with later Add and Remove calls on the set.
            DbContext.Artikeleenheden.OrderBy(a => a.Naam).Load();
            Artikeleenheden = DbContext.Artikeleenheden.Local;
            base.LoadData();
        }

        private void Create()
        {
            var artikeleenheid = new Artikeleenheid();
            // The flag is on only around this Add and is reset right after it.
            SelectAddedEntitiesInList = true;
            DbContext.Artikeleenheden.Add(artikeleenheid);
            SelectAddedEntitiesInList = false;
        }

        private void Delete(Artikeleenheid artikeleenheid)
        {
            // The dialog result is nullable; null counts as no, like false.
            if (!(WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, artikeleenheid)) ?? false)) return;

            try
            {
                ValidateDelete(artikeleenheid);
            }
            catch (ServiceException e)
            {
                WindowService.Current.ShowMessageDialog(e.Message);
                return;
            }

            // Remove marks the unit for deletion and drops it from Local; the database change
            // waits for the save, where OnSaving checks it again.
            DbContext.Artikeleenheden.Remove(artikeleenheid);
        }

        private void ValidateDelete(Artikeleenheid artikeleenheid)
        {
            // A unit whose IsAdded is true gets no database check and can be removed freely.
            if (artikeleenheid.IsAdded) return;

            if (DbContext.Artikelen.Any(a => a.EenheidID == artikeleenheid.ID))
            {
                throw new ServiceException(string.Format(Teksten.DeleteDeniedMessage, artikeleenheid));
            }
        }

        protected override bool OnSaving()
        {
            try
            {
                // ToList fixes the set of entries first; the first refused unit ends the loop,
                // shows its message and makes OnSaving return false.
                var deletedEntries = DbContext.ChangeTracker.Entries<Artikeleenheid>().Where(e => e.State == EntityState.Deleted).ToList();
                foreach (var entry in deletedEntries)
                {
                    var entity = entry.Entity;
                    ValidateDelete(entity);
                }
            }
            catch (ServiceException ex)
            {
                WindowService.Current.ShowMessageDialog(ex.Message);
                return false;
            }
            return true;
        }

        #endregion

        #region Bindable Properties

        public ObservableCollection<Artikeleenheid> Artikeleenheden
        {
            get => artikeleenheden;
            set
            {
                artikeleenheden = value;
                RaisePropertyChanged(nameof(Artikeleenheden));
            }
        }

        public ICommand CreateCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        #endregion
    }
}
