/*
 * Creates or edits a Werkcodegroep and its per-BtwType settings in a dialog, working on the shared
 * DbContext. The parameterless constructor opens an empty group. The other constructor takes an ID
 * and an ordered ID list for Vorige/Volgende navigation. LoadData builds the BTW and account
 * services over the current context and then either loads the group (ID > 0) or adds a new one.
 * LoadWerkcodegroepBtwTypen builds one row per BtwType: stored rows marked selected plus unsaved
 * placeholder rows for the rest, each with its inherited BTW code and revenue account filled in.
 * Toggling a row's IsSelected adds it to or removes it from the context through the handler that
 * the collection setter wires up.
 */
namespace PM_Facturatie.ViewModels
{
    using PM_Facturatie.BusinessLogic;
    using System.Collections.Generic;
    using System.Linq;
    using System.Collections.ObjectModel;
    using BRANODEX.Facturatie.Domain;
    using BRANODEX;
    using System.Windows.Input;
    using PM_Facturatie.Resources;
    using PM_Facturatie.MVVM;
    using System.ComponentModel;
    using System.Windows;

    public class WerkcodegroepEditViewModel : DialogViewModel
    {
        /// <summary>
        /// Zero, the default from the parameterless constructor, makes LoadData create a new group.
        /// </summary>
        private int werkcodegroepID;
        /// <summary>
        /// Null for a new group, which keeps both navigation commands disabled.
        /// </summary>
        private List<int> werkcodegroepIDs;
        private Werkcodegroep werkcodegroep;
        private ObservableCollection<WerkcodegroepBtwType> werkcodegroepBtwTypen;
        /// <summary>
        /// Both services are created in LoadData over the current DbContext, so they are
        /// unavailable before it runs.
        /// </summary>
        private BtwService btwService;
        private RekeningService rekeningService;
        private List<BtwCode> btwCodes;
        private List<BtwType> btwTypen;
        private List<Omzetrekening> omzetrekeningen;

        public Werkcodegroep Werkcodegroep
        {
            get { return werkcodegroep; }
            set
            {
                werkcodegroep = value;
                RaisePropertyChanged("Werkcodegroep");
            }
        }

        public ObservableCollection<WerkcodegroepBtwType> WerkcodegroepBtwTypen
        {
            get { return werkcodegroepBtwTypen; }
            set
            {
                // The setter moves the PropertyChanged handler from the old rows to the new ones;
                // rows inserted into the collection later bypass it and are wired up by hand.
                if (werkcodegroepBtwTypen != null)
                {
                    foreach (WerkcodegroepBtwType werkcodegroepBtwType in werkcodegroepBtwTypen)
                        werkcodegroepBtwType.PropertyChanged -= OnWerkcodegroepBtwTypePropertyChanged;
                }

                werkcodegroepBtwTypen = value;

                if (werkcodegroepBtwTypen != null)
                {
                    foreach (WerkcodegroepBtwType werkcodegroepBtwType in werkcodegroepBtwTypen)
                        werkcodegroepBtwType.PropertyChanged += OnWerkcodegroepBtwTypePropertyChanged;
                }

                RaisePropertyChanged("WerkcodegroepBtwTypen");
            }
        }

        public List<BtwCode> BtwCodes
        {
            get { return btwCodes; }
            set
            {
                btwCodes = value;
                RaisePropertyChanged("BtwCodes");
            }
        }

        public List<BtwType> BtwTypen
        {
            get { return btwTypen; }
            set
            {
                btwTypen = value;
                RaisePropertyChanged("BtwTypen");
            }
        }

        public List<Omzetrekening> Omzetrekeningen
        {
            get { return omzetrekeningen; }
            set
            {
                omzetrekeningen = value;
                RaisePropertyChanged("Omzetrekeningen");
            }
        }

        public ICommand VorigeCommand { get; private set; }
        public ICommand VolgendeCommand { get; private set; }

        public WerkcodegroepEditViewModel()
        {
            this.WindowTitle = "Nieuwe werkcodegroep";
            this.InitialWidth = 900;
            this.InitialHeight = 600;
        }

        public WerkcodegroepEditViewModel(int werkcodegroepID, List<int> werkcodegroepIDs)
            : this()
        {
            this.werkcodegroepID = werkcodegroepID;
            this.werkcodegroepIDs = werkcodegroepIDs;
            // Replaces the "new group" title set by the chained constructor.
            this.WindowTitle = "Werkcodegroep";
        }

        protected override void CreateCommands()
        {
            // Same rule as Vorige: off on the last list item, without a list or with invalid
            // input.
            VorigeCommand = new RelayCommand(param => LoadVorige(), param => this.IsValid && this.werkcodegroepIDs != null && this.Werkcodegroep.ID != this.werkcodegroepIDs.First());
            VolgendeCommand = new RelayCommand(param => LoadVolgende(), param => this.IsValid && this.werkcodegroepIDs != null && this.Werkcodegroep.ID != this.werkcodegroepIDs.Last());
        }

        protected override void LoadReadOnlyData()
        {
            BtwCodes = DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
            BtwTypen = DbContext.BtwTypen.OrderBy(b => b.Naam).ToList();
            Omzetrekeningen = DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
        }

        protected override void LoadData()
        {
            this.btwService = new BtwService(DbContext);
            this.rekeningService = new RekeningService(DbContext);

            // Any ID above zero edits an existing group; zero or less creates one.
            if (werkcodegroepID > 0)
                EditWerkcodegroep();
            else
                CreateWerkcodegroep();

            base.LoadData();
        }

        private void CreateWerkcodegroep()
        {
            Werkcodegroep = new Werkcodegroep();
            DbContext.Werkcodegroepen.Add(Werkcodegroep);
            LoadWerkcodegroepBtwTypen();
        }

        private void EditWerkcodegroep()
        {
            // Switching records first saves pending changes. If the save fails, the current group
            // stays loaded and the stored ID is set back to it.
            if (HasChanges() && !SaveModel())
            {
                if (Werkcodegroep != null)
                    werkcodegroepID = Werkcodegroep.ID;
                return;
            }

            Werkcodegroep = DbContext.Werkcodegroepen.FirstOrDefault(w => w.ID == werkcodegroepID);
            LoadWerkcodegroepBtwTypen();
        }

        private void LoadVorige()
        {
            // Steps one place back in the list, e.g. [3, 7, 9] with current 7 gives ID 3;
            // CanExecute keeps this off the first item.
            this.werkcodegroepID = this.werkcodegroepIDs[this.werkcodegroepIDs.IndexOf(this.werkcodegroepID) - 1];
            EditWerkcodegroep();
        }

        private void LoadVolgende()
        {
            // Steps one place forward, e.g. current 7 gives ID 9; CanExecute keeps this off the
            // last item.
            this.werkcodegroepID = this.werkcodegroepIDs[this.werkcodegroepIDs.IndexOf(this.werkcodegroepID) + 1];
            EditWerkcodegroep();
        }

        private void LoadWerkcodegroepBtwTypen()
        {
            // Load selected WerkcodegroepBtwTypen.
            var selectedWerkcodegroepBtwTypen = DbContext.WerkcodegroepBtwTypen
                .Where(w => w.WerkcodegroepID == Werkcodegroep.ID)
                .ToList();

            // Marking these rows before the collection setter attaches the handlers keeps the
            // handler from adding them to the context a second time.
            selectedWerkcodegroepBtwTypen.ForEach(w => w.IsSelected = true);

            // Load unselected WerkcodegroepBtwTypen.
            var unselectedWerkcodegroepBtwTypen = DbContext.BtwTypen.Local
                .Where(b => !selectedWerkcodegroepBtwTypen.Select(w => w.BtwType).Contains(b))
                .Select(b => new WerkcodegroepBtwType
                {
                    Werkcodegroep = this.Werkcodegroep,
                    BtwType = b,
                    IsSelected = false
                });

            // Merge both browse lists.
            WerkcodegroepBtwTypen = new ObservableCollection<WerkcodegroepBtwType>(selectedWerkcodegroepBtwTypen.Union(unselectedWerkcodegroepBtwTypen)
                .OrderBy(w => w.BtwType));

            // Fills the inherited values for every row once the merged collection exists.
            WerkcodegroepBtwTypen.ToList().ForEach(w => LoadInheritedBtwCodeAndOmzetrekening(w));
        }

        private void LoadInheritedBtwCodeAndOmzetrekening(WerkcodegroepBtwType werkcodegroepBtwType)
        {
            // The inherited code always comes from the row's BtwType, whether or not the row is
            // selected.
            werkcodegroepBtwType.InheritedBtwCode = werkcodegroepBtwType.BtwType.BtwCode;
            werkcodegroepBtwType.InheritedOmzetrekening = rekeningService.GetOmzetrekening(werkcodegroepBtwType.InheritedBtwCode);
            // A deviating revenue account is looked up only for a selected row with its own
            // BtwCode; every other row gets null.
            werkcodegroepBtwType.AfwijkendeInheritedOmzetrekening = werkcodegroepBtwType.IsSelected && werkcodegroepBtwType.BtwCode != null ? rekeningService.GetOmzetrekening(werkcodegroepBtwType.BtwCode) : null;
        }

        // Handles selecting and deselecting a BtwType here, so the original BTW code is not lost
        // when the selection changes.
        private void OnWerkcodegroepBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Notifications from anything other than a WerkcodegroepBtwType are ignored.
            if (!(sender is WerkcodegroepBtwType werkcodegroepBtwType))
                return;

            switch (e.PropertyName)
            {
                case "IsSelected":
                    if (werkcodegroepBtwType.IsSelected)
                    {
                        // The BtwType's own code is copied onto the row only when it is of the
                        // Standaard type; otherwise the row's BtwCode is left as it is.
                        if (werkcodegroepBtwType.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.Standaard)
                            werkcodegroepBtwType.BtwCode = werkcodegroepBtwType.BtwType.BtwCode;

                        // Adding the row to the context makes it part of the group's saved data.
                        DbContext.WerkcodegroepBtwTypen.Add(werkcodegroepBtwType);
                        // Raising BtwCode re-enters this handler at the BtwCode case, which
                        // recomputes the deviating revenue account now that the row is selected.
                        werkcodegroepBtwType.RaisePropertyChanged("BtwCode");
                    }
                    else
                    {
                        // The position is stored so the replacement row takes the same place in
                        // the list.
                        var index = WerkcodegroepBtwTypen.IndexOf(werkcodegroepBtwType);
                        WerkcodegroepBtwTypen.Remove(werkcodegroepBtwType);

                        // Make psuedo copy
                        var newBtwType = new WerkcodegroepBtwType
                        {
                            Werkcodegroep = werkcodegroepBtwType.Werkcodegroep,
                            BtwType = werkcodegroepBtwType.BtwType,
                            IsSelected = false
                        };
                        // The fresh row is unselected, so its deviating account comes out null.
                        LoadInheritedBtwCodeAndOmzetrekening(newBtwType);

                        // Insert does not go through the collection setter, so the handler is
                        // attached here.
                        newBtwType.PropertyChanged += OnWerkcodegroepBtwTypePropertyChanged;
                        WerkcodegroepBtwTypen.Insert(index, newBtwType);

                        // Remove property changed handler, or layout will change
                        werkcodegroepBtwType.PropertyChanged -= OnWerkcodegroepBtwTypePropertyChanged;
                        // The deselected entity leaves the context, while its unselected
                        // replacement is never added.
                        DbContext.WerkcodegroepBtwTypen.Remove(werkcodegroepBtwType);
                    }
                    break;
                case "BtwCode":
                    // Runs after a user picks a code and after the explicit notification raised on
                    // selection.
                    LoadInheritedBtwCodeAndOmzetrekening(werkcodegroepBtwType);
                    break;
                default:
                    return;
            }
        }

        protected override bool CanConfirm()
        {
            // Confirm needs a group, pending changes and valid input.
            return this.Werkcodegroep != null && HasChanges() && this.IsValid;
        }

        protected override void Confirm()
        {
            // A failed save leaves the dialog open.
            if (!SaveModel())
                return;

            base.Confirm();
        }

        public override void Cleanup()
        {
            // Guards against Cleanup running before any rows were built.
            if (this.WerkcodegroepBtwTypen != null)
                this.WerkcodegroepBtwTypen.ToList().ForEach(w => w.PropertyChanged -= OnWerkcodegroepBtwTypePropertyChanged);

            base.Cleanup();
        }
    }
}
