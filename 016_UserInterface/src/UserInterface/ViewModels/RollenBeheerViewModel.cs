/*
 * Manages roles and, for the selected role, which authorisation objects it grants.
 * LoadReadOnlyData builds one AutorisatieSelection per active object, and LoadData puts every role
 * into the context, which OnLoaded shows sorted by name. Selecting a role sets each selection's
 * access and mutation flags from its Autorisaties. Changing a flag adds, removes or updates
 * Autorisatie entities and keeps the hierarchy consistent: access to a child grants its parent,
 * revoking access clears mutation rights and the children's access, and mutation rights imply
 * access. Create adds a blank role, and Delete removes a role and its authorisations after
 * confirmation.
 */
namespace UserInterface.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data.Entity;
    using System.Linq;
    using System.Windows.Data;
    using System.Windows.Input;
    using BRANODEX.Domain;

    public class RollenBeheerViewModel : AutorisatieViewModelBase
    {
        private ListCollectionView rollen;
        private Rol currentRol;
        /// <summary>
        /// Starts as null, so LoadReadOnlyData must fill it before a role is selected.
        /// </summary>
        private List<AutorisatieSelection> autorisatieSelections;

        public RollenBeheerViewModel()
        {
            this.WindowTitle = "Rollenbeheer";
            // Editing is read-only unless the user has mutation rights on SysteemInstellingen.
            this.IsReadOnly = !BRANODEX.Services.AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.SysteemInstellingen);
        }

        public ListCollectionView Rollen
        {
            get => rollen;

            set
            {
                rollen = value;
                this.RaisePropertyChanged("Rollen");
            }
        }

        public Rol CurrentRol
        {
            get => currentRol;

            set
            {
                // This is a reference comparison, so reselecting the same role does not reload the
                // flags.
                if (currentRol == value)
                {
                    return;
                }

                currentRol = value;

                // The flags are refreshed before CurrentRol is announced, so views that react to
                // the new role already see them.
                this.LoadAutorisatieSelections();
                this.RaisePropertyChanged("CurrentRol");
            }
        }

        public bool IsAllesToegang
        {
            get
            {
                // An empty list gives true.
                return this.AutorisatieSelections.All(a => a.HeeftToegang);
            }

            set
            {
                foreach (var autorisatieSelection in this.AutorisatieSelections)
                {
                    // Each assignment fires the handler, so unticking a parent here also unticks
                    // its children along the way.
                    autorisatieSelection.HeeftToegang = value;
                }

                this.RaisePropertyChanged("IsAllesToegang");
            }
        }

        public bool IsAllesMuteren
        {
            get
            {
                // Only objects that allow mutation count. For example, with three objects of which
                // one is not mutable, this is true once the other two have mutation rights.
                return this.AutorisatieSelections.Where(a => a.Object.IsMuterenEnabled == true).All(a => a.HeeftMutatierechten);
            }

            set
            {
                foreach (var autorisatieSelection in this.AutorisatieSelections)
                {
                    // Objects that do not allow mutation are never given mutation rights through
                    // this box.
                    if (autorisatieSelection.Object.IsMuterenEnabled)
                    {
                        autorisatieSelection.HeeftMutatierechten = value;
                    }
                }

                this.RaisePropertyChanged("IsAllesMuteren");
            }
        }

        public List<AutorisatieSelection> AutorisatieSelections
        {
            get => autorisatieSelections;

            set
            {
                autorisatieSelections = value;
                this.RaisePropertyChanged("AutorisatieSelections");
            }
        }

        public ICommand CreateCommand { get; private set; }

        public ICommand DeleteCommand { get; private set; }

        protected override void CreateCommands()
        {
            base.CreateCommands();

            this.CreateCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                this.Create();
            }, delegate (object param)
            {
                // A new role can only be added while the current state is valid according to
                // IsValid.
                return this.IsValid;
            });

            this.DeleteCommand = new BRANODEX.RelayCommand(delegate (object param)
            {
                // There is no can-execute check; any parameter that is not a Rol becomes null.
                this.Delete(param as Rol);
            });
        }

        protected override void LoadReadOnlyData()
        {
            var autorisatieSelections = new List<AutorisatieSelection>();

            // Only active authorisation objects are shown, ordered by name. The new list is built
            // separately and assigned in one step, so each load replaces the previous entries.
            foreach (var autorisatieObject in DbContext.Autorisatieobjecten.Where(BRANODEX.Services.AuthorizationService.IsActiefAutorisatieobjectFilter).AsNoTracking().OrderBy(a => a.Naam))
            {
                var autorisatieSelection = new AutorisatieSelection
                {
                    Object = autorisatieObject,
                };

                this.ListenForEvents(autorisatieSelection);
                autorisatieSelections.Add(autorisatieSelection);
            }

            this.AutorisatieSelections = autorisatieSelections;
        }

        protected override void LoadData()
        {
            // Every role is tracked, so roles added or removed in the context appear in
            // Rollen.Local and so in the view.
            DbContext.Rollen.Load();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Attach een collectionview aan rollen
            this.Rollen = new ListCollectionView(DbContext.Rollen.Local);
            this.Rollen.SortDescriptions.Add(new System.ComponentModel.SortDescription("Naam", System.ComponentModel.ListSortDirection.Ascending));

            // Selecteer het eerste
            this.CurrentRol = this.Rollen.Cast<Rol>().FirstOrDefault();
        }

        private void LoadAutorisatieSelections()
        {
            if (this.currentRol == null)
            {
                return;
            }

            // Load autorisaties
            if (this.DbContext.Entry(this.currentRol).State != EntityState.Added)
            {
                // Roles in the Added state have no stored authorisations. The others are loaded at
                // most once, guarded by IsLoaded.
                if (this.DbContext.Entry(this.currentRol).Collection(r => r.Autorisaties).IsLoaded == false)
                {
                    this.DbContext.Entry(this.currentRol).Collection(r => r.Autorisaties).Load();
                }
            }

            foreach (var autorisatieSelection in this.AutorisatieSelections)
            {
                // SingleOrDefault throws if a role holds two authorisations for the same object.
                var autorisatie = this.currentRol.Autorisaties.SingleOrDefault(a => a.ObjectID == autorisatieSelection.Object.ID);

                if (autorisatie != null)
                {
                    // These setters fire the handlers, so the hierarchy cascade also runs while
                    // loading. For example, a stored child authorisation ticks its parent, which
                    // adds a parent Autorisatie if the role has none.
                    autorisatieSelection.HeeftToegang = true;
                    autorisatieSelection.HeeftMutatierechten = autorisatie.HeeftMutatierechten;
                }
                else
                {
                    autorisatieSelection.HeeftToegang = false;
                    autorisatieSelection.HeeftMutatierechten = false;
                }
            }
        }

        private void ListenForEvents(AutorisatieSelection autorisatieSelection)
        {
            if (autorisatieSelection == null)
            {
                return;
            }

            autorisatieSelection.PropertyChanged += delegate (object sender, PropertyChangedEventArgs e)
            {
                // The parameter is replaced by the sender, which is the same selection the handler
                // was attached to.
                autorisatieSelection = sender as AutorisatieSelection;

                if (e.PropertyName == "HeeftToegang")
                {
                    var autorisatie = this.currentRol.Autorisaties.SingleOrDefault(a => a.ObjectID == autorisatieSelection.Object.ID);

                    if (autorisatieSelection.HeeftToegang == true)
                    {
                        if (autorisatie == null)
                        {
                            // The new authorisation references the role entity, so it also works
                            // for roles that have not yet been saved.
                            autorisatie = new Autorisatie
                            {
                                Rol = this.currentRol,
                                ObjectID = autorisatieSelection.Object.ID
                            };

                            this.DbContext.Autorisaties.Add(autorisatie);
                        }

                        // Ouder moet ook geselecteerd worden
                        if (autorisatieSelection.Object.ParentID != null)
                        {
                            // If the parent is not among the active selections, nothing is ticked.
                            // Ticking a parent fires its own handler, so the whole chain of
                            // ancestors gets access.
                            var parentAutorisatieSelection = this.AutorisatieSelections.SingleOrDefault(a => a.Object.ID == autorisatieSelection.Object.ParentID);

                            if (parentAutorisatieSelection != null)
                            {
                                parentAutorisatieSelection.HeeftToegang = true;
                            }
                        }
                    }
                    else
                    {
                        // Onderliggende items moeten ook verwijderd worden
                        autorisatieSelection.HeeftMutatierechten = false;

                        if (autorisatie != null)
                        {
                            this.DbContext.Autorisaties.Remove(autorisatie);
                        }

                        // Each child's handler unticks its own children in turn, so the entire
                        // subtree loses access and mutation rights.
                        foreach (var childAutorisatieSelection in this.AutorisatieSelections.Where(a => a.Object.ParentID == autorisatieSelection.Object.ID))
                        {
                            childAutorisatieSelection.HeeftToegang = false;
                        }
                    }

                    this.RaisePropertyChanged("IsAllesToegang");
                }

                if (e.PropertyName == "HeeftMutatierechten")
                {
                    // Setting access first runs the HeeftToegang branch, which creates the
                    // Autorisatie, so the lookup below finds it and receives the mutation flag.
                    if (autorisatieSelection.HeeftMutatierechten == true && autorisatieSelection.HeeftToegang == false)
                    {
                        autorisatieSelection.HeeftToegang = true;
                    }

                    var autorisatie = this.currentRol.Autorisaties.SingleOrDefault(a => a.ObjectID == autorisatieSelection.Object.ID);

                    if (autorisatie != null)
                    {
                        // When there is no authorisation record, the flag stays only on the
                        // selection.
                        autorisatie.HeeftMutatierechten = autorisatieSelection.HeeftMutatierechten;
                    }

                    this.RaisePropertyChanged("IsAllesMuteren");
                }
            };
        }

        private void Create()
        {
            var rol = new Rol();

            // The flag is on only while Add runs, so anything that reacts to the addition during
            // Add sees it set.
            this.SelectAddedEntitiesInList = true;
            DbContext.Rollen.Add(rol);
            this.SelectAddedEntitiesInList = false;
        }

        private void Delete(Rol rol)
        {
            // Only an explicit true confirms; false or null leaves the role untouched. The message
            // formats the role through its ToString.
            if (global::UserInterface.MVVM.WindowService.Current.ShowConfirmationDialog(string.Format(global::UserInterface.Resources.Teksten.DeleteConfirmation, rol)) != true)
            {
                return;
            }

            // Verwijder de autorisaties van de rol
            rol.Autorisaties.ToList().ForEach(a => DbContext.Autorisaties.Remove(a));

            // The authorisations are removed first. The ToList copy keeps the loop independent of
            // any change the removals make to rol.Autorisaties.
            DbContext.Rollen.Remove(rol);
        }

        /// <summary>
        /// Pairs one authorisation object with access and mutation flags. Both setters raise
        /// PropertyChanged on every assignment, so the handlers run even when a value is unchanged.
        /// </summary>
        public class AutorisatieSelection : INotifyPropertyChanged
        {
            private bool heeftToegang;
            private bool heeftMutatierechten;

            public Autorisatieobject Object { get; set; }

            public bool HeeftToegang
            {
                get => heeftToegang;

                set
                {
                    heeftToegang = value;
                    this.RaisePropertyChanged("HeeftToegang");
                }
            }

            public bool HeeftMutatierechten
            {
                get => heeftMutatierechten;

                set
                {
                    heeftMutatierechten = value;
                    this.RaisePropertyChanged("HeeftMutatierechten");
                }
            }

            public event PropertyChangedEventHandler PropertyChanged;

            protected void RaisePropertyChanged(string propertyName)
            {
                if (this.PropertyChanged != null)
                {
                    this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
                }
            }
        }
    }
}
