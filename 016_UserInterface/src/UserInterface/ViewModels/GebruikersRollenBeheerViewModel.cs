/*
 * Lets a user choose which roles each staff member has. LoadReadOnlyData builds one RolSelection
 * per role, ordered by name. LoadData loads the staff into the context, and OnLoaded wraps
 * DbContext.Personeel.Local in a filtered view, so it depends on LoadData having run first.
 * Selecting a staff member loads that person's PersoneelslidRol links and sets each HeeftRol flag
 * to match. Ticking or unticking a box then adds or removes a PersoneelslidRol in the DbContext
 * for whoever is selected at that moment.
 */
namespace UserInterface.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Data.Entity;
    using System.Linq;
    using System.Windows.Data;
    using BusinessLogic;
    using BRANODEX;
    using BRANODEX.Domain;

    public class GebruikersRollenBeheerViewModel : AutorisatieViewModelBase
    {
        /// <summary>
        /// Starts empty, so the filter lets every staff member through until something is typed.
        /// </summary>
        private string zoektekst = "";
        private ListCollectionView personeel;
        private Personeelslid currentPersoneelslid;
        /// <summary>
        /// Filled once with one entry per role, and the same instances are reused for every staff
        /// member; only their HeeftRol flags change on each selection.
        /// </summary>
        private List<RolSelection> rolSelections = new List<RolSelection>();

        public GebruikersRollenBeheerViewModel()
        {
            this.WindowTitle = "Gebruikersrollenbeheer";
            // Editing is read-only unless the current user has mutation rights on
            // SysteemInstellingen, not on a staff-specific object.
            this.IsReadOnly = !BRANODEX.Services.AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.SysteemInstellingen);
        }

        public string Zoektekst
        {
            get => zoektekst;

            set
            {
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;

                // Refresh re-runs the Filter delegate from OnLoaded over every item, so it assumes
                // OnLoaded has already created Personeel.
                this.Personeel.Refresh();
                this.RaisePropertyChanged("Zoektekst");
            }
        }

        public ListCollectionView Personeel
        {
            get => personeel;

            set
            {
                personeel = value;
                this.RaisePropertyChanged("Personeel");
            }
        }

        public Personeelslid CurrentPersoneelslid
        {
            get => currentPersoneelslid;

            set
            {
                // This is a reference comparison, so reselecting the same staff member does not
                // reload the checkboxes.
                if (currentPersoneelslid == value)
                {
                    return;
                }

                currentPersoneelslid = value;

                // The field is assigned before loading so the HeeftRol handlers fired here act on
                // the new staff member. The flags match the existing links, so those handlers add
                // or remove nothing.
                this.LoadRolSelections();
                this.RaisePropertyChanged("CurrentPersoneelslid");
            }
        }

        public bool HeeftAlleRollen
        {
            // All over an empty list is true, so with no roles the "all roles" box shows as
            // ticked.
            get => this.RolSelections.All(r => r.HeeftRol);

            set
            {
                // Each assignment fires the HeeftRol handler, which adds or removes one link per
                // role and raises HeeftAlleRollen each time.
                foreach (var rolSelection in this.RolSelections)
                {
                    rolSelection.HeeftRol = value;
                }

                this.RaisePropertyChanged("HeeftAlleRollen");
            }
        }

        public List<RolSelection> RolSelections
        {
            get => rolSelections;

            set
            {
                rolSelections = value;
                this.RaisePropertyChanged("RolSelections");
            }
        }

        /// <summary>
        /// Pairs one role with its checkbox state. The setter raises PropertyChanged on every
        /// assignment, even when the value is unchanged, so the handler from ListenForEvents always
        /// runs.
        /// </summary>
        public class RolSelection : INotifyPropertyChanged
        {
            private bool heeftRol;

            public Rol Rol { get; set; }

            public bool HeeftRol
            {
                get => heeftRol;

                set
                {
                    heeftRol = value;
                    this.RaisePropertyChanged("HeeftRol");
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

        protected override void LoadReadOnlyData()
        {
            // Roles are only read here, because links refer to them through RolID.
            foreach (var rol in DbContext.Rollen.AsNoTracking().OrderBy(r => r.Naam))
            {
                var rolSelection = new RolSelection
                {
                    Rol = rol,
                };

                // The handler is attached before the entry is listed, so no HeeftRol change goes
                // unhandled.
                this.ListenForEvents(rolSelection);
                this.RolSelections.Add(rolSelection);
            }
        }

        /// <summary>
        /// Keeps staff without a user name, or with one other than "admin" after ToLower, so
        /// "Admin" is left out as well. Load materialises the query into DbContext.Personeel.Local,
        /// which OnLoaded wraps.
        /// </summary>
        protected override void LoadData()
        {
            // Haal alle personeelsleden op
            var personeelsleden = new PersoneelService(DbContext).GetPersoneel(true)
                // Zorg dat de reseller account niet getoond wordt in de gebruikersadministratie
                  .Where(p => string.IsNullOrEmpty(p.Gebruikersnaam) == true || p.Gebruikersnaam.ToLower() != "admin");

            // Zorg dat de personeelsleden geladen worden in de lokale context
            personeelsleden.Load();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Attach een collectionview aan personeelsleden
            this.Personeel = new ListCollectionView(DbContext.Personeel.Local);

            // A staff member passes when the search text is empty, or when its VolledigeNaam or
            // PersoneelsID contains the text, ignoring case. For example, "jan" matches the name
            // "Jansen" or the ID "JAN01". An empty name falls through to the ID check, and
            // FirstOrDefault below respects this filter.
            this.Personeel.Filter = delegate (object p)
            {
                if (string.IsNullOrEmpty(this.Zoektekst) == false)
                {
                    if (string.IsNullOrEmpty(((Personeelslid)p).VolledigeNaam) == true
                        || ((Personeelslid)p).VolledigeNaam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase) == false)
                    {
                        if (string.IsNullOrEmpty(((Personeelslid)p).PersoneelsID) == true
                            || ((Personeelslid)p).PersoneelsID.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase) == false)
                        {
                            return false;
                        }
                    }
                }

                return true;
            };

            // Selecteer het eerste
            this.CurrentPersoneelslid = this.Personeel.Cast<Personeelslid>().FirstOrDefault();
        }

        private void LoadRolSelections()
        {
            // Staff members that are only added in this context have no stored roles to load, so
            // the checkboxes follow their roles in the context only.
            if (this.currentPersoneelslid == null)
            {
                return;
            }

            // Load rollen van het personeelslid
            if (this.currentPersoneelslid.IsAdded == false
                && this.DbContext.Entry(this.currentPersoneelslid).Collection(p => p.PersoneelslidRollen).IsLoaded == false)
            {
                // Explicit loading runs at most once per stored staff member, because the IsLoaded
                // check skips it afterwards.
                this.DbContext.Entry(this.currentPersoneelslid).Collection(p => p.PersoneelslidRollen).Load();
            }

            foreach (var rolSelection in this.RolSelections)
            {
                // SingleOrDefault throws if the staff member holds two links to the same role.
                var personeelslidRol = this.currentPersoneelslid.PersoneelslidRollen.SingleOrDefault(p => p.RolID == rolSelection.Rol.ID);

                rolSelection.HeeftRol = personeelslidRol != null;
            }
        }

        private void ListenForEvents(RolSelection rolSelection)
        {
            if (rolSelection == null)
            {
                return;
            }

            rolSelection.PropertyChanged += delegate (object sender, PropertyChangedEventArgs e)
            {
                // The parameter is replaced by the sender, which is the same RolSelection the
                // handler was attached to.
                rolSelection = sender as RolSelection;

                if (e.PropertyName == "HeeftRol")
                {
                    // The lookup uses the staff member selected when the event fires, not the one
                    // selected when the handler was attached.
                    var personeelslidRol = this.currentPersoneelslid.PersoneelslidRollen.SingleOrDefault(p => p.RolID == rolSelection.Rol.ID);

                    if (rolSelection.HeeftRol == true)
                    {
                        if (personeelslidRol == null)
                        {
                            // The new link references the staff entity rather than an ID, so it
                            // also works for staff that have not yet been saved.
                            personeelslidRol = new PersoneelslidRol
                            {
                                Personeelslid = this.currentPersoneelslid,
                                RolID = rolSelection.Rol.ID
                            };

                            // This only changes the DbContext; the row is written when that
                            // context is saved.
                            this.DbContext.PersoneelRollen.Add(personeelslidRol);
                        }
                    }
                    else
                    {
                        if (personeelslidRol != null)
                        {
                            this.DbContext.PersoneelRollen.Remove(personeelslidRol);
                        }
                    }

                    // Keeps the "all roles" box in step after every single checkbox change.
                    this.RaisePropertyChanged("HeeftAlleRollen");
                }
            };
        }
    }
}
