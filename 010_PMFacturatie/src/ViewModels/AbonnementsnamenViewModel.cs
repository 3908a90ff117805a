/*
 * Keeps an editable list of Abonnementsnaam entities for one window. LoadData pulls every row from
 * the context sorted by Naam and exposes the context's Local collection, so the create and delete
 * commands work on tracked entities and the list follows them. A delete needs confirmation, and
 * OnSaving checks each entity the change tracker marks Deleted before the save is allowed.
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
    public class AbonnementsnamenViewModel : WindowViewModel
    {
        #region Properties
        /// <summary>
        /// Set in LoadData to the context's Local collection, so it is the same object the
        /// DbContext tracks rather than a copy.
        /// </summary>
        private ObservableCollection<Abonnementsnaam> abonnementsnamen;
        public ObservableCollection<Abonnementsnaam> Abonnementsnamen
        {
            get { return abonnementsnamen; }
            set { abonnementsnamen = value; RaisePropertyChanged("Abonnementsnamen"); }
        }

        #endregion

        #region Commands
        public ICommand CreateCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        #endregion

        #region ctor

        public AbonnementsnamenViewModel()
        {
            WindowTitle = "Abonnementsnamen";
        }

        #endregion

        #region CreateCommands

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Create());
            DeleteCommand = new RelayCommand(param => Delete(param as Abonnementsnaam));
        }

        #endregion

        #region Load / Save / etc...

        protected override void LoadData()
        {
            // Load brings every Abonnementsnaam into the context in Naam order, and Local, read
            // next, then reflects the tracked entities, including later Adds and Removes.
            DbContext.Abonnementsnamen.OrderBy(a => a.Naam).Load();

            Abonnementsnamen = DbContext.Abonnementsnamen.Local;
            base.LoadData();
        }

        private void Create()
        {
            Abonnementsnaam abonnementsnaam = new Abonnementsnaam();

            // The flag is raised only around this single Add, so it covers just this new entity
            // and is off again for any later change.
            SelectAddedEntitiesInList = true;
            DbContext.Abonnementsnamen.Add(abonnementsnaam);
            SelectAddedEntitiesInList = false;
        }

        private void Delete(Abonnementsnaam abonnementsnaam)
        {
            // A false or null result from the dialog cancels the delete. The entity is formatted
            // into the confirmation text.
            if (WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, abonnementsnaam)) != true) return;
            try
            {
                ValidateDelete(abonnementsnaam);
            }
            catch (ServiceException exception)
            {
                WindowService.Current.ShowMessageDialog(exception.Message);
                return;
            }
            // Remove only marks the entity Deleted in the change tracker, which OnSaving inspects
            // later. Nothing is written to the database here.
            DbContext.Abonnementsnamen.Remove(abonnementsnaam);
        }

        private void ValidateDelete(Abonnementsnaam abonnementsnaam)
        {
            if (abonnementsnaam.IsAdded) return;
        }

        protected override bool OnSaving()
        {
            try
            {
                // Each tracked Abonnementsnaam in the Deleted state is checked before saving. The
                // first ServiceException shows its message and returns false, and the remaining
                // entries are not checked.
                foreach (var entry in from e in DbContext.ChangeTracker.Entries<Abonnementsnaam>()
                                      where e.State == System.Data.Entity.EntityState.Deleted
                                      select e)
                {
                    Abonnementsnaam abonnementsnaam = entry.Entity;
                    ValidateDelete(abonnementsnaam);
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
