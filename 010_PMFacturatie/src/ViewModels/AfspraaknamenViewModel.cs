/*
 * Maintains the list of Afspraaknaam entities behind the Factuurafspraaknamen window. LoadData
 * loads all of them from the context ordered by Naam and binds the context's Local collection, so
 * creating and deleting act directly on tracked entities. Deletions are confirmed by the user, and
 * OnSaving rechecks every entity marked Deleted before it lets the save continue.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;
using System.Windows.Input;
using System.Data.Entity;

namespace PM_Facturatie.ViewModels
{
    public class AfspraaknamenViewModel : WindowViewModel
    {
        #region Properties
        /// <summary>
        /// Holds the DbContext's Local collection after LoadData, so additions and removals in the
        /// context show up in this list.
        /// </summary>
        private ObservableCollection<Afspraaknaam> afspraaknamen;
        public ObservableCollection<Afspraaknaam> Afspraaknamen
        {
            get { return afspraaknamen; }
            set { afspraaknamen = value; RaisePropertyChanged("Afspraaknamen"); }
        }

        #endregion

        #region Commands
        public ICommand CreateCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        #endregion

        #region ctor

        public AfspraaknamenViewModel()
        {
            WindowTitle = "Factuurafspraaknamen";
        }

        #endregion

        #region CreateCommands

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Create());
            DeleteCommand = new RelayCommand(param => Delete(param as Afspraaknaam));
        }

        #endregion

        #region Load / Save / etc...

        protected override void LoadData()
        {
            // Sorting happens in the query before Load, and the loaded entities then become
            // visible through Local on the next line.
            DbContext.Afspraaknamen.OrderBy(a => a.Naam).Load();

            Afspraaknamen = DbContext.Afspraaknamen.Local;
            base.LoadData();
        }

        private void Create()
        {
            Afspraaknaam Afspraaknaam = new Afspraaknaam();

            // SelectAddedEntitiesInList is true only for the duration of this Add, so just this
            // newly created entity is covered by it.
            SelectAddedEntitiesInList = true;
            DbContext.Afspraaknamen.Add(Afspraaknaam);
            SelectAddedEntitiesInList = false;
        }

        private void Delete(Afspraaknaam afspraaknaam)
        {
            // Only an explicit true from the confirmation dialog lets the delete proceed. False
            // and null both return early.
            if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, afspraaknaam)) != true) return;
            try
            {
                ValidateDelete(afspraaknaam);
            }
            catch (ServiceException exception)
            {
                WindowService.Current.ShowMessageDialog(exception.Message);
                return;
            }
            // The removal is only recorded as the Deleted state until a save, and OnSaving then
            // validates it again.
            DbContext.Afspraaknamen.Remove(afspraaknaam);
        }

        private void ValidateDelete(Afspraaknaam afspraaknaam)
        {
            if (afspraaknaam.IsAdded) return;
        }

        protected override bool OnSaving()
        {
            try
            {
                // Walks every Afspraaknaam entry in the Deleted state. A ServiceException from any
                // of them shows its message and makes OnSaving return false.
                foreach (var entry in from e in DbContext.ChangeTracker.Entries<Afspraaknaam>()
                                      where e.State == System.Data.Entity.EntityState.Deleted
                                      select e)
                {
                    Afspraaknaam afspraaknaam = entry.Entity;
                    ValidateDelete(afspraaknaam);
                }
            }
            catch (ServiceException exception)
            {
                WindowService.Current.ShowMessageDialog(exception.Message);
                return false;
            }
            return true;
        }

        #endregion
    }
}
