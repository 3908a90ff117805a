/*
 * Maintains the stamgegevens sets (Banken, Klantgroepen, Rechtsvormen, Branchegroepen with their
 * Branches, RelatieSoorten, BerichtOnderwerpen, BerichtActies, AantekeningTypen, Mailcodes,
 * DocTrefwoorden, Entiteiten and RelatieVrijeVelden) in one window. LoadData loads each set from
 * the shared DbContext, sorted by name, and exposes the context's Local collections, so every edit
 * made in the window is tracked by that context until the base class saves. Create methods add a
 * blank entity to the context. Delete methods refuse persisted rows that other tables still
 * reference, then ask for confirmation, then mark the row for removal. OnSaving removes the stored
 * values of deleted vrije velden and writes the IsDocTrefwoordenEditable setting, which HasChanges
 * compares against the value it was loaded with.
 */
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Domain;
using BRANODEX.Online;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Data;
using System.Windows.Input;
using UserInterface.MVVM;
using UserInterface.Online;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// View model for the stamgegevens window. The base class calls the overridden CreateCommands,
    /// LoadData, OnLoaded, HasChanges and OnSaving hooks, and all changes stay pending in DbContext
    /// until the base class saves.
    /// </summary>
    public class StamgegevensViewModel : WindowViewModel
    {
        /// <summary>
        /// Value of the setting as last read from InstellingenService. HasChanges and
        /// SaveIsDocTrefwoordenEditableParam compare the live value against it.
        /// </summary>
        private bool isDocTrefwoordenEditableOriginal;
        /// <summary>
        /// Live value bound to the window. It differs from the original only after the user toggles
        /// it and before the next save.
        /// </summary>
        private bool isDocTrefwoordenEditable;

        /// <summary>
        /// Setting that is stored through InstellingenService rather than DbContext. HasChanges
        /// checks it separately so that toggling it alone still counts as an unsaved change.
        /// </summary>
        public bool IsDocTrefwoordenEditable
        {
            get { return isDocTrefwoordenEditable; }
            set { isDocTrefwoordenEditable = value; RaisePropertyChanged("IsDocTrefwoordenEditable"); }
        }

        /// <summary>
        /// Set to DbContext.Banken.Local in LoadData, so rows added to or removed from this
        /// collection are tracked as inserts or deletes.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Bank> banken;
        /// <summary>
        /// Gets or sets the Banken.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Bank> Banken { get { return banken; } set { banken = value; RaisePropertyChanged("Banken"); } }

        /// <summary>
        /// Also the source for choosing CurrentBranchegroep, which decides which Branches the
        /// filtered view shows.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Branchegroep> branchegroepen;
        /// <summary>
        /// Gets or sets the Branchegroepen.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Branchegroep> Branchegroepen { get { return branchegroepen; } set { branchegroepen = value; RaisePropertyChanged("Branchegroepen"); } }

        /// <summary>
        /// Selected group. It drives both the Branches filter and the BranchegroepID that is given
        /// to each newly added Branche.
        /// </summary>
        private BRANODEX.Domain.Branchegroep currentBranchegroep;
        /// <summary>
        /// Gets or sets the currentBranchegroep.
        /// </summary>
        public BRANODEX.Domain.Branchegroep CurrentBranchegroep
        {
            get { return currentBranchegroep; }
            set
            {
                currentBranchegroep = value;
                // Re-runs the Branches filter so that the view switches to the branches of the
                // newly selected group. The view must already exist when this setter runs.
                Branches.Refresh();
                RaisePropertyChanged("CurrentBranchegroep");
            }
        }

        /// <summary>
        /// Filtered view over DbContext.Branches.Local, built in OnLoaded. It shows only the
        /// branches whose BranchegroepID matches CurrentBranchegroep.
        /// </summary>
        private ListCollectionView branches;
        /// <summary>
        /// Gets or sets the Branches.
        /// </summary>
        public ListCollectionView Branches { get { return branches; } set { branches = value; RaisePropertyChanged("Branches"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Klantgroep> klantgroepen;
        /// <summary>
        /// Gets or sets the Klantgroepen.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Klantgroep> Klantgroepen { get { return klantgroepen; } set { klantgroepen = value; RaisePropertyChanged("Klantgroepen"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Rechtsvorm> rechtsvormen;
        /// <summary>
        /// Gets or sets the Rechtsvormen.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Rechtsvorm> Rechtsvormen { get { return rechtsvormen; } set { rechtsvormen = value; RaisePropertyChanged("Rechtsvormen"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.RelatieSoort> relatieSoorten;
        /// <summary>
        /// Gets or sets the RelatieSoorten.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.RelatieSoort> RelatieSoorten { get { return relatieSoorten; } set { relatieSoorten = value; RaisePropertyChanged("RelatieSoorten"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.BerichtOnderwerp> berichtOnderwerpen;
        /// <summary>
        /// Gets or sets the BerichtOnderwerpen.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.BerichtOnderwerp> BerichtOnderwerpen { get { return berichtOnderwerpen; } set { berichtOnderwerpen = value; RaisePropertyChanged("BerichtOnderwerpen"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.BerichtActie> berichtActies;
        /// <summary>
        /// Gets or sets the BerichtActies.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.BerichtActie> BerichtActies { get { return berichtActies; } set { berichtActies = value; RaisePropertyChanged("BerichtActies"); } }
        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.AantekeningType> aantekeningTypen;
        /// <summary>
        /// Gets or sets the AantekeningTypen.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.AantekeningType> AantekeningTypen { get { return aantekeningTypen; } set { aantekeningTypen = value; RaisePropertyChanged("AantekeningTypen"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Mailcode> mailcodes;
        /// <summary>
        /// Gets or sets the Mailcodes.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Mailcode> Mailcodes { get { return mailcodes; } set { mailcodes = value; RaisePropertyChanged("Mailcodes"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.DocTrefwoord> docTrefwoorden;
        /// <summary>
        /// Gets or sets the DocTrefwoorden.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.DocTrefwoord> DocTrefwoorden { get { return docTrefwoorden; } set { docTrefwoorden = value; RaisePropertyChanged("DocTrefwoorden"); } }

        /// <summary>
        /// Each loaded or created Entiteit is hooked by ListenForEvents so that at most one of them
        /// stays marked IsDefault in this collection.
        /// </summary>
        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Entiteit> entiteiten;
        /// <summary>
        /// Gets or sets the Entiteiten.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.Entiteit> Entiteiten { get { return entiteiten; } set { entiteiten = value; RaisePropertyChanged("Entiteiten"); } }

        private System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.RelatieVrijVeld> relatieVrijeVelden;
        /// <summary>
        /// Gets or sets the RelatieVrijeVelden.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<BRANODEX.Domain.RelatieVrijVeld> RelatieVrijeVelden { get { return relatieVrijeVelden; } set { relatieVrijeVelden = value; RaisePropertyChanged("RelatieVrijeVelden"); } }

        /// <summary>
        /// Field passed to the VrijVeldValuesViewModel dialog opened by ShowVrijVeldValuesCommand.
        /// </summary>
        private BRANODEX.Domain.RelatieVrijVeld selectedRelatieVrijeVeld;
        /// <summary>
        /// Gets or sets the selected Relatie vrije veld.
        /// </summary>
        public BRANODEX.Domain.RelatieVrijVeld SelectedRelatieVrijeVeld { get { return selectedRelatieVrijeVeld; } set { selectedRelatieVrijeVeld = value; RaisePropertyChanged("SelectedRelatieVrijeVeld"); } }

        /// <summary>
        /// Plain list snapshot, not the tracked Local collection. Lands added to the context later
        /// do not appear here.
        /// </summary>
        private List<Land> landen;
        /// <summary>
        /// Gets or sets the Landen.
        /// </summary>
        public List<Land> Landen { get { return landen; } set { landen = value; RaisePropertyChanged("Landen"); } }

        /// <summary>
        /// Create commands are enabled only while IsValid holds. Delete commands receive the row to
        /// delete as their command parameter.
        /// </summary>
        public ICommand CreateBankCommand { get; private set; }

        public ICommand DeleteBankCommand { get; private set; }

        public ICommand CreateKlantgroepCommand { get; private set; }

        public ICommand DeleteKlantgroepCommand { get; private set; }

        public ICommand CreateRechtsvormCommand { get; private set; }

        public ICommand DeleteRechtsvormCommand { get; private set; }

        public ICommand CreateBranchegroepCommand { get; private set; }

        public ICommand DeleteBranchegroepCommand { get; private set; }

        public ICommand CreateBrancheCommand { get; private set; }

        public ICommand DeleteBrancheCommand { get; private set; }

        public ICommand CreateRelatieSoortCommand { get; private set; }

        public ICommand DeleteRelatieSoortCommand { get; private set; }

        public ICommand CreateBerichtOnderwerpCommand { get; private set; }

        public ICommand DeleteBerichtOnderwerpCommand { get; private set; }

        public ICommand CreateBerichtActieCommand { get; private set; }

        public ICommand DeleteBerichtActieCommand { get; private set; }

        public ICommand CreateAantekeningTypeCommand { get; private set; }

        public ICommand DeleteAantekeningTypeCommand { get; private set; }

        public ICommand CreateMailcodeCommand { get; private set; }

        public ICommand DeleteMailcodeCommand { get; private set; }

        public ICommand CreateDocTrefwoordCommand { get; private set; }

        public ICommand DeleteDocTrefwoordCommand { get; private set; }

        public ICommand CreateEntiteitCommand { get; private set; }

        public ICommand DeleteEntiteitCommand { get; private set; }

        public ICommand CreateRelatieVrijVeldCommand { get; private set; }

        public ICommand DeleteRelatieVrijVeldCommand { get; private set; }

        /// <summary>
        /// Gets the ShowVrijVeldValues command.
        /// </summary>
        public ICommand ShowVrijVeldValuesCommand { get; private set; }

        #region Constructor
        /// <summary>
        /// Sets the window title and logo, and makes the window read-only when the user lacks
        /// mutation rights on Stamgegevens. Those rights are checked once, at construction.
        /// </summary>
        public StamgegevensViewModel()
        {
            WindowTitle = "Stamgegevens";
            moduleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmSysteem48.png";
            // Without HeeftMutatierechten the window opens read-only. Visibility of the data is
            // not affected.
            IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.Stamgegevens);
        }
        #endregion

        /// <summary>
        /// Builds every command. Create commands depend on IsValid, presumably so a new blank row
        /// is not added while another row still fails validation.
        /// </summary>
        protected override void CreateCommands()
        {
            CreateBankCommand = new RelayCommand((param) => CreateBank(), (param) => IsValid);
            // The parameter is cast with "as", so a parameter of another type reaches DeleteBank
            // as null.
            DeleteBankCommand = new RelayCommand((param) => DeleteBank(param as BRANODEX.Domain.Bank));
            CreateKlantgroepCommand = new RelayCommand((param) => CreateKlantgroep(), (param) => IsValid);
            DeleteKlantgroepCommand = new RelayCommand((param) => DeleteKlantgroep(param as BRANODEX.Domain.Klantgroep));
            CreateRechtsvormCommand = new RelayCommand((param) => CreateRechtsvorm(), (param) => IsValid);
            DeleteRechtsvormCommand = new RelayCommand((param) => DeleteRechtsvorm(param as BRANODEX.Domain.Rechtsvorm));
            CreateBranchegroepCommand = new RelayCommand((param) => CreateBranchegroep(), (param) => IsValid);
            DeleteBranchegroepCommand = new RelayCommand((param) => DeleteBranchegroep(param as BRANODEX.Domain.Branchegroep));
            // Also requires a selected group, because the CollectionChanged handler in LoadData
            // copies CurrentBranchegroep.ID into every new Branche.
            CreateBrancheCommand = new RelayCommand((param) => CreateBranche(), (param) => IsValid && this.CurrentBranchegroep != null);
            DeleteBrancheCommand = new RelayCommand((param) => DeleteBranche(param as BRANODEX.Domain.Branche));
            CreateRelatieSoortCommand = new RelayCommand((param) => CreateRelatieSoort(), (param) => IsValid);
            DeleteRelatieSoortCommand = new RelayCommand((param) => DeleteRelatieSoort(param as BRANODEX.Domain.RelatieSoort));
            CreateBerichtOnderwerpCommand = new RelayCommand((param) => CreateBerichtOnderwerp(), (param) => IsValid);
            DeleteBerichtOnderwerpCommand = new RelayCommand((param) => DeleteBerichtOnderwerp(param as BRANODEX.Domain.BerichtOnderwerp));
            CreateBerichtActieCommand = new RelayCommand((param) => CreateBerichtActie(), (param) => IsValid);
            DeleteBerichtActieCommand = new RelayCommand((param) => DeleteBerichtActie(param as BRANODEX.Domain.BerichtActie));
            CreateAantekeningTypeCommand = new RelayCommand((param) => CreateAantekeningType(), (param) => IsValid);
            DeleteAantekeningTypeCommand = new RelayCommand((param) => DeleteAantekeningType(param as BRANODEX.Domain.AantekeningType));
            CreateMailcodeCommand = new RelayCommand((param) => CreateMailcode(), (param) => IsValid);
            DeleteMailcodeCommand = new RelayCommand((param) => DeleteMailcode(param as BRANODEX.Domain.Mailcode));
            CreateDocTrefwoordCommand = new RelayCommand((param) => CreateDocTrefwoord(), (param) => IsValid);
            DeleteDocTrefwoordCommand = new RelayCommand((param) => DeleteDocTrefwoord(param as BRANODEX.Domain.DocTrefwoord));
            CreateEntiteitCommand = new RelayCommand((param) => CreateEntiteit(), (param) => IsValid);
            CreateRelatieVrijVeldCommand = new RelayCommand((param) => CreateRelatieVrijVeld(), (param) => IsValid);
            DeleteRelatieVrijVeldCommand = new RelayCommand((param) => DeleteRelatieVrijVeld(param as BRANODEX.Domain.RelatieVrijVeld));
            // Opens a dialog for SelectedRelatieVrijeVeld. This command has no can-execute
            // condition, so it runs even when nothing is selected.
            ShowVrijVeldValuesCommand = new RelayCommand((param) => ShowVrijVeldValues());
            // Only entities that have not been saved yet (IsAdded) can be deleted. A null
            // parameter disables the command before the cast is dereferenced.
            DeleteEntiteitCommand = new RelayCommand((param) => DeleteEntiteit(param as BRANODEX.Domain.Entiteit), (param) => param != null && (param as BRANODEX.Domain.Entiteit).IsAdded);
            // Enabled only for users with access to the Portal authorization object, as checked by
            // CanManagePortal.
            ManagePortalCommand = new RelayCommand(
                parameter => ManagePortal(),
                parameter => CanManagePortal());
        }

        #region Data
        /// <summary>
        /// Loads each set ordered by Naam into the context and binds the Local collections. Because
        /// the same context is used throughout, the create, delete and save paths all operate on
        /// these exact collections.
        /// </summary>
        protected override void LoadData()
        {
            // Materialised with ToList, so Landen is an untracked snapshot list rather than a live
            // collection.
            Landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();
            // Load only fills DbContext.Banken.Local. The next line then exposes that Local
            // collection to the window.
            DbContext.Banken.OrderBy(b => b.Naam).Load();
            Banken = DbContext.Banken.Local;

            DbContext.Branchegroepen.OrderBy(b => b.Naam).Load();
            Branchegroepen = DbContext.Branchegroepen.Local;

            // Branches with an empty or null Naam are not loaded, so they never appear in the view
            // or in the Local collection.
            DbContext.Branches.Where(b => !string.IsNullOrEmpty(b.Naam)).OrderBy(b => b.Naam).Load();
            // Attached after the Load above, so rows loaded from the database do not raise Add
            // here and keep their own BranchegroepID. Only rows added later, for example through
            // CreateBranche, are tied to the currently selected group.
            DbContext.Branches.Local.CollectionChanged += (s, e) =>
            {
                if (e.Action == System.Collections.Specialized.NotifyCollectionChangedAction.Add)
                {
                    // A single Add can carry several items, so each one receives the current
                    // group's ID. A Branche with, say, Branchegroep 7 selected is stored with
                    // BranchegroepID 7.
                    foreach (object newItem in e.NewItems)
                    {
                        (newItem as BRANODEX.Domain.Branche).BranchegroepID = this.CurrentBranchegroep.ID;
                    }
                }
            };

            DbContext.Klantgroepen.OrderBy(k => k.Naam).Load();
            Klantgroepen = DbContext.Klantgroepen.Local;

            DbContext.Rechtsvormen.OrderBy(r => r.Naam).Load();
            Rechtsvormen = DbContext.Rechtsvormen.Local;

            DbContext.RelatieSoorten.OrderBy(r => r.Naam).Load();
            RelatieSoorten = DbContext.RelatieSoorten.Local;

            DbContext.BerichtOnderwerpen.OrderBy(r => r.Naam).Load();
            BerichtOnderwerpen = DbContext.BerichtOnderwerpen.Local;

            DbContext.BerichtActies.OrderBy(r => r.Naam).Load();
            BerichtActies = DbContext.BerichtActies.Local;

            DbContext.AantekeningTypen.OrderBy(r => r.Naam).Load();
            AantekeningTypen = DbContext.AantekeningTypen.Local;

            DbContext.Mailcodes.OrderBy(m => m.Naam).Load();
            Mailcodes = DbContext.Mailcodes.Local;

            DbContext.DocTrefwoorden.OrderBy(e => e.Naam).Load();
            DocTrefwoorden = DbContext.DocTrefwoorden.Local;

            DbContext.Entiteiten.OrderBy(e => e.Naam).Load();
            Entiteiten = DbContext.Entiteiten.Local;

            // Only entities already loaded at this point are hooked here. CreateEntiteit hooks the
            // entities it adds itself.
            foreach (var entiteit in this.Entiteiten)
            {
                ListenForEvents(entiteit);
            }

            DbContext.RelatieVrijeVelden.OrderBy(v => v.Naam).Load();
            RelatieVrijeVelden = DbContext.RelatieVrijeVelden.Local;

            // Called last so the base class runs its own loading after every collection above is
            // bound.
            base.LoadData();
        }
        #endregion

        /// <summary>
        /// Reads the document-keyword setting and builds the Branches view. The view's filter
        /// returns false while no group is selected, so the list starts empty.
        /// </summary>
        protected override void OnLoaded()
        {
            LoadIsDocTrefwoordenEditableParam();

            // Wraps the same Local collection that the CollectionChanged handler watches, so a
            // newly added Branche appears in the view once its BranchegroepID matches the selected
            // group.
            this.Branches = new ListCollectionView(this.DbContext.Branches.Local)
            {
                Filter = (b) =>
                {
                    if (this.CurrentBranchegroep != null)
                    {
                        // Compares IDs. For example, with CurrentBranchegroep.ID 3, only branches
                        // with BranchegroepID 3 pass the filter.
                        return ((Branche)b).BranchegroepID == this.CurrentBranchegroep.ID;
                    }

                    // No group is selected, so every branch is hidden rather than showing all
                    // groups mixed together.
                    return false;
                }
            };
        }

        private void ShowVrijVeldValues()
        {
            // Passes the shared DbContext, so the dialog reads through the same context and sees
            // its tracked state.
            VrijVeldValuesViewModel windowViewModel = new VrijVeldValuesViewModel(this.SelectedRelatieVrijeVeld, this.DbContext)
            {
                WindowTitle = "Relaties met ingevuld vrij veld",
                InitialWidth = 500
            };

            // Modal. Control returns here only after the dialog closes.
            WindowService.Current.ShowDialog(windowViewModel);
        }

        #region Banken functies
        /// <summary>
        /// Adds an empty Bank that the user then fills in the list. Nothing is stored until the
        /// base class saves.
        /// </summary>
        private void CreateBank()
        {
            // The flag is raised only around the Add and cleared right after it, so it covers this
            // single addition and no later ones.
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Banken.Add(new Bank());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Assumes bank is not null. With a null parameter the IsAdded check throws.
        /// </summary>
        private void DeleteBank(BRANODEX.Domain.Bank bank)
        {
            // A row that has not been saved yet cannot be referenced in the database, so the usage
            // queries are skipped for it.
            if (!bank.IsAdded)
            {
                // A bank counts as in use if any Klant, KlantBank or Leverancier points to it.
                // Each Any runs as a database query, so it does not see unsaved edits in the
                // context.
                if (DbContext.Klanten.Any(k => k.BankID == bank.ID)
                    || DbContext.KlantBanken.Any(k => k.BankID == bank.ID)
                    || DbContext.Leveranciers.Any(l => l.BankID == bank.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt bank {bank} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            // Anything other than an explicit true (false or null) cancels the delete.
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, bank)) != true)
            {
                return;
            }

            // Only marks the row as deleted (or detaches it if it was just added). The database
            // changes on save.
            this.DbContext.Banken.Remove(bank);
        }
        #endregion

        #region Klantgroepen functies
        private void CreateKlantgroep()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Klantgroepen.Add(new Klantgroep());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Same pattern as DeleteBank, but only Klanten.KlantgroepID is checked for references.
        /// </summary>
        private void DeleteKlantgroep(Klantgroep klantgroep)
        {
            if (!klantgroep.IsAdded)
            {
                if(DbContext.Klanten.Any(k => k.KlantgroepID == klantgroep.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt klantgroep {klantgroep} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, klantgroep)) != true)
            {
                return;
            }

            this.DbContext.Klantgroepen.Remove(klantgroep);
        }
        #endregion

        #region Rechtsvormen functies
        private void CreateRechtsvorm()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Rechtsvormen.Add(new Rechtsvorm());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Refuses removal while any Klant still uses this Rechtsvorm. Otherwise it asks for
        /// confirmation and removes the row from the context.
        /// </summary>
        private void DeleteRechtsvorm(Rechtsvorm rechtsvorm)
        {
            if (!rechtsvorm.IsAdded)
            {
                if(DbContext.Klanten.Any(k => k.RechtsvormID == rechtsvorm.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt rechtsvorm {rechtsvorm} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, rechtsvorm)) != true)
            {
                return;
            }

            this.DbContext.Rechtsvormen.Remove(rechtsvorm);
        }
        #endregion

        #region Branchegroepen
        private void CreateBranchegroep()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Branchegroepen.Add(new Branchegroep());
            this.SelectAddedEntitiesInList = false;
        }
        /// <summary>
        /// Checks only Klanten.BranchegroepID. Branches of this group are not checked before
        /// removal.
        /// </summary>
        private void DeleteBranchegroep(Branchegroep branchegroep)
        {
            if (!branchegroep.IsAdded)
            {
                if(DbContext.Klanten.Any(k => k.BranchegroepID == branchegroep.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt branchegroep {branchegroep} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, branchegroep)) != true)
            {
                return;
            }

            this.DbContext.Branchegroepen.Remove(branchegroep);
        }
        #endregion

        #region Branches
        private void CreateBranche()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Branches.Add(new Branche());
            this.SelectAddedEntitiesInList = false;
        }
        /// <summary>
        /// Checks only Klanten.BrancheID. Unsaved Branches are removed after confirmation without a
        /// query.
        /// </summary>
        private void DeleteBranche(Branche branche)
        {
            if (!branche.IsAdded)
            {
                if (DbContext.Klanten.Any(k => k.BrancheID == branche.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt branche {branche} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, branche)) != true)
            {
                return;
            }

            this.DbContext.Branches.Remove(branche);
        }
        #endregion

        #region Relatiesoorten functies
        private void CreateRelatieSoort()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.RelatieSoorten.Add(new RelatieSoort());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Checks references in KlantRelaties rather than Klanten, since a RelatieSoort is used on
        /// relations between customers.
        /// </summary>
        private void DeleteRelatieSoort(RelatieSoort relatieSoort)
        {
            if (!relatieSoort.IsAdded)
            {
                if (DbContext.KlantRelaties.Any(k => k.RelatieSoortID == relatieSoort.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt relatiesoort {relatieSoort} niet verwijderen omdat deze in gebruik is bij één of meerdere relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, relatieSoort)) != true)
            {
                return;
            }

            this.DbContext.RelatieSoorten.Remove(relatieSoort);
        }
        #endregion

        #region Berichtonderwerpen functies
        private void CreateBerichtOnderwerp()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.BerichtOnderwerpen.Add(new BerichtOnderwerp());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Blocked while any Bericht uses this subject through OnderwerpID.
        /// </summary>
        private void DeleteBerichtOnderwerp(BerichtOnderwerp berichtOnderwerp)
        {
            if (!berichtOnderwerp.IsAdded)
            {
                if (DbContext.Berichten.Any(b => b.OnderwerpID == berichtOnderwerp.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt onderwerp {berichtOnderwerp} niet verwijderen omdat deze in gebruik is bij één of meerdere berichten (zie Berichten in en Berichten uit).");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, berichtOnderwerp)) != true)
            {
                return;
            }

            this.DbContext.BerichtOnderwerpen.Remove(berichtOnderwerp);
        }
        #endregion

        #region Berichtacties functies
        private void CreateBerichtActie()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.BerichtActies.Add(new BerichtActie());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Blocked while any Bericht uses this action through ActieID.
        /// </summary>
        private void DeleteBerichtActie(BerichtActie berichtActie)
        {
            if (!berichtActie.IsAdded)
            {
                if (DbContext.Berichten.Any(b => b.ActieID == berichtActie.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt actie {berichtActie} niet verwijderen omdat deze in gebruik is bij één of meerdere berichten (zie Berichten in en Berichten uit).");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, berichtActie)) != true)
            {
                return;
            }

            this.DbContext.BerichtActies.Remove(berichtActie);
        }
        #endregion

        #region Aantekeningtypen functies
        private void CreateAantekeningType()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.AantekeningTypen.Add(new AantekeningType());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Blocked while any Aantekening has this type as its TypeID.
        /// </summary>
        private void DeleteAantekeningType(AantekeningType aantekeningType)
        {
            if (!aantekeningType.IsAdded)
            {
                if (DbContext.Aantekeningen.Any(a => a.TypeID == aantekeningType.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt soort {aantekeningType} niet verwijderen omdat deze in gebruik is bij één of meerdere aantekeningen van relaties.");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, aantekeningType)) != true)
            {
                return;
            }

            this.DbContext.AantekeningTypen.Remove(aantekeningType);
        }
        #endregion

        #region Mailcodes
        private void CreateMailcode()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.Mailcodes.Add(new Mailcode());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// References are checked in ContactpersoonMailcodes. The refusal message shows both the
        /// code and its Omschrijving.
        /// </summary>
        private void DeleteMailcode(Mailcode mailcode)
        {
            if (!mailcode.IsAdded)
            {
                if (DbContext.ContactpersoonMailcodes.Any(m => m.MailcodeID == mailcode.ID))
                {
                    WindowService.Current.ShowMessageDialog($"\r\nU kunt mailcode {mailcode} - {mailcode.Omschrijving} niet verwijderen omdat deze in gebruik is bij één of meerdere contactpersonen (zie Contactpersoongroepen (mailcodes)).");
                    return;
                }
            }
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, mailcode)) != true)
            {
                return;
            }

            this.DbContext.Mailcodes.Remove(mailcode);
        }

        #region Document trefwoorden

        private void CreateDocTrefwoord()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.DocTrefwoorden.Add(new DocTrefwoord());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Has no usage check at all. Every DocTrefwoord can be removed after confirmation.
        /// </summary>
        private void DeleteDocTrefwoord(DocTrefwoord docTrefwoord)
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, docTrefwoord)) != true)
            {
                return;
            }

            this.DbContext.DocTrefwoorden.Remove(docTrefwoord);
        }
        #endregion

        #endregion

        #region Entiteiten

        /// <summary>
        /// An Entiteit is added only when the InvoerPMSleuteltjeView dialog returns true.
        /// Cancelling it leaves the context untouched.
        /// </summary>
        private void CreateEntiteit()
        {
            InvoerPMSleuteltjeView sleuteltjeView = new InvoerPMSleuteltjeView();
            sleuteltjeView.ShowDialog();
            // DialogResult is a nullable bool, so both false and null (for example when the window
            // is closed) skip the creation.
            if (sleuteltjeView.DialogResult == true)
            {
                Entiteit entiteit = new Entiteit();
                this.SelectAddedEntitiesInList = true;
                this.DbContext.Entiteiten.Add(entiteit);
                this.SelectAddedEntitiesInList = false;
                // Hooks the new entity so that setting its IsDefault clears the flag on all
                // others.
                ListenForEvents(entiteit);
            }
        }

        /// <summary>
        /// Reachable only for unsaved entities, through the can-execute of DeleteEntiteitCommand,
        /// so no usage query is needed here.
        /// </summary>
        private void DeleteEntiteit(Entiteit entiteit)
        {
            if (WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, entiteit)) != true)
            {
                return;
            }

            this.DbContext.Entiteiten.Remove(entiteit);
        }

        /// <summary>
        /// Keeps IsDefault exclusive across Entiteiten. For example, if A is default and the user
        /// checks B, then A and every other entity are set to false.
        /// </summary>
        private void ListenForEvents(Entiteit entiteit)
        {
            entiteit.PropertyChanged += (sender, args) =>
            {
                // Reassigns the captured variable to the sender. Since the handler is attached to
                // that same entity, it refers to the same object.
                entiteit = sender as Entiteit;
                if (args.PropertyName == nameof(Entiteit.IsDefault))
                {
                    // Only setting the flag to true triggers the loop. The resulting false
                    // assignments raise PropertyChanged again, but they fall through here, so the
                    // handler does not recurse further.
                    if (entiteit.IsDefault == true)
                    {
                        // ToList copies the matching entities before ForEach sets their IsDefault.
                        // Two unsaved entities share the same ID value, so setting one of them to
                        // default leaves the other untouched.
                        this.Entiteiten
                            .Where(e => e.ID != entiteit.ID)
                            .ToList()
                            .ForEach(e => e.IsDefault = false);
                    }
                }
            };
        }

        #endregion Entiteiten

        #region Vrije velden

        private void CreateRelatieVrijVeld()
        {
            this.SelectAddedEntitiesInList = true;
            this.DbContext.RelatieVrijeVelden.Add(new RelatieVrijVeld());
            this.SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// For a saved field, the confirmation lists every relation that has a non-empty value in
        /// it, so the user sees which data will be lost. The stored values themselves are removed
        /// later in OnSaving.
        /// </summary>
        private void DeleteRelatieVrijVeld(RelatieVrijVeld relatieVrijVeld)
        {
            // Default message, used for unsaved fields and for saved fields that no relation has
            // filled in.
            string confirmationMessage = string.Format(Teksten.DeleteConfirmation, relatieVrijVeld);
            if (!relatieVrijVeld.IsAdded)
            {
                // Runs as one database query that projects each relation's Naam and sorts the
                // names. Values that are null or empty do not count as usage.
                var relaties = DbContext
                    .RelatieVrijeVeldWaarden
                    .Where(v => v.VrijVeldID == relatieVrijVeld.ID && !string.IsNullOrEmpty(v.Waarde))
                    .Select(v => v.Relatie.Naam)
                    .OrderBy(r => r)
                    .ToArray();

                // With names ["Alfa", "Beta"], the Join below yields "- Alfa", a newline and "-
                // Beta", which form a bulleted list inside the message.
                if (relaties.Any())
                {
                    confirmationMessage = $"\r\nU staat op het punt het vrije veld '{relatieVrijVeld}' te verwijderen. "
                    + "\r\n\r\nHet veld is in gebruik bij de volgende relaties:\r\n"
                    + $"{"- " + string.Join(Environment.NewLine + "- ", relaties)} "
                    + "\r\n\r\nWanneer een vrij veld verwijderd wordt zullen alle bij de relaties in het betreffende vrije veld vastgelegde gegevens verloren gaan. "
                    + "\r\n\r\nTip: U kunt een vrij veld ook hernoemen. In dat geval blijven de bij de relaties ingevoerde gegevens bewaard. "
                    + "\r\n\r\nWeet u zeker dat u dit vrije veld wilt verwijderen?";
                }

            }
            // The message is already complete here, so it is shown as is.
            if (WindowService.Current.ShowConfirmationDialog(confirmationMessage) != true)
            {
                return;
            }

            // Only marks the field as deleted. Its RelatieVrijeVeldWaarden rows are queued for
            // removal in OnSaving.
            this.DbContext.RelatieVrijeVelden.Remove(relatieVrijVeld);
        }

        #endregion Vrije velden

        public ICommand ManagePortalCommand { get; private set; }

        /// <summary>
        /// Opens the portal management window in place of this one through WindowService.GoTo.
        /// </summary>
        private void ManagePortal()
        {
            try
            {
                // Creating the portal client can throw. Any such exception ends in one of the
                // catch blocks below rather than leaving the window.
                WindowViewModel newViewModel = new ManagePortalWindowViewModel(ApiAccess.CreatePortalClient());
                WindowService.Current.GoTo(newViewModel);
            }
            catch (OperationCanceledException)
            {
            }
            catch (Exception ex)
            {
                // Any other failure is shown to the user as an error dialog, and the current
                // window stays open.
                WindowService.Current.ShowErrorDialog(ex);
            }
        }

        private bool CanManagePortal()
        {
            // Access right only. Mutation rights are not required to manage the portal.
            return AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Portal);
        }

        /// <summary>
        /// Reports unsaved changes when either the base class tracks pending changes or the
        /// document-keyword setting differs from its loaded value.
        /// </summary>
        public override bool HasChanges()
        {
            if (base.HasChanges() == true)
            {
                return true;
            }

            if (this.IsDocTrefwoordenEditable != this.isDocTrefwoordenEditableOriginal)
            {
                return true;
            }

            return false;
        }

        private void LoadIsDocTrefwoordenEditableParam()
        {
            // Sets both the live value and the original to the stored setting, so HasChanges sees
            // no difference right after loading.
            this.IsDocTrefwoordenEditable = this.isDocTrefwoordenEditableOriginal = InstellingenService.Current.GetIsDocTrefwoordenEditable();
        }

        /// <summary>
        /// Writes the setting only when it changed, then reloads it so that the original matches
        /// the stored value again.
        /// </summary>
        private void SaveIsDocTrefwoordenEditableParam()
        {
            if (this.IsDocTrefwoordenEditable == this.isDocTrefwoordenEditableOriginal)
            {
                return;
            }

            InstellingenService.Current.SetIsDocTrefwoordenEditable(this.IsDocTrefwoordenEditable);
            // Reloading resets isDocTrefwoordenEditableOriginal, so HasChanges no longer reports
            // the setting once it has been saved.
            LoadIsDocTrefwoordenEditableParam();
        }

        /// <summary>
        /// Runs before the base class saves. It always returns true, so this hook itself never
        /// blocks the save.
        /// </summary>
        protected override bool OnSaving()
        {
            // Collects the vrije velden that were marked Deleted in this session through
            // DeleteRelatieVrijVeld.
            var verwijderdeVrijeVeldWaarden = this.DbContext.ChangeTracker.Entries<RelatieVrijVeld>()
                .Where(e => e.State == EntityState.Deleted)
                .ToList();

            foreach (var verwijderdVrijVeld in verwijderdeVrijeVeldWaarden)
            {
                var relatieVrijVeld = verwijderdVrijVeld.Entity;

                // Loads every stored value of the deleted field from the database, empty ones
                // included, so that none of them is left pointing to a removed field.
                var verwijderdeWaarden = this.DbContext.RelatieVrijeVeldWaarden
                    .Where(v => v.VrijVeldID == relatieVrijVeld.ID)
                    .ToList();

                // Each value is marked deleted in the same context, so it is removed in the same
                // save as its field.
                foreach (var verwijderdeWaarde in verwijderdeWaarden)
                {
                    this.DbContext.RelatieVrijeVeldWaarden.Remove(verwijderdeWaarde);
                }
            }

            // The setting is written here, before the base class saves the DbContext changes.
            SaveIsDocTrefwoordenEditableParam();
            
            return true;
        }
    }
}
