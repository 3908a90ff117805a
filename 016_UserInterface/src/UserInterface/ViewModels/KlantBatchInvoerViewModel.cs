/*
 * Backs a WPF window for entering many relaties of one RelatieType at once, either by hand or by
 * importing rows from an Excel sheet read through OLE DB. New entities go straight into the shared
 * DbContext, and the Relaties list is a filtered ListCollectionView over DbContext.Relaties.Local,
 * so additions and removals show up without copying. Import turns each row into a Relatie with
 * addresses, free-field values and a contact person while user input and automatic change
 * detection are off. Saving checks the batch for repeated Zoekcode, Klantnummer and BSN, first
 * within itself and then against the database, before merging and completing addresses.
 * ImportContacts works apart from the batch: it adds contact persons to existing relaties in its
 * own context and saves only after the user confirms the log.
 */
using BusinessLogic;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Data.OleDb;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Data;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Domain.DataAnnotations;
using BRANODEX.Kvk;
using UserInterface.MVVM;
using UserInterface.Resources;
using UserInterface.Kvk;
using BRANODEX.Services;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Fills in the WindowViewModel hooks CreateCommands, LoadData, OnLoaded, OnSaving and OnSaved;
    /// the rest is private and reached through the commands set up in CreateCommands.
    /// </summary>
    public class KlantBatchInvoerViewModel : WindowViewModel
    {
        /// <summary>
        /// Fixed by the constructor for the life of the view model; it picks the window title, the
        /// kind of relatie RelatieService creates, and which Vervallen flag an imported row sets.
        /// </summary>
        private RelatieType relatieType;
        /// <summary>
        /// Assigned in OnLoaded as a view over DbContext.Relaties.Local, so it follows the entities
        /// the context tracks rather than a separate list.
        /// </summary>
        private ListCollectionView relaties;
        /// <summary>
        /// The selected relatie that the address commands act on; CreateRelatieAdres and
        /// CanCreateRelatieAdres read this field instead of a command parameter.
        /// </summary>
        private Relatie _relatie;
        /// <summary>
        /// Starts empty, so the Filter built in OnLoaded lets every relatie through until the user
        /// types.
        /// </summary>
        private string zoektekst = "";

        #region Private fields

        private bool isBestaandeKlantnummersOpen;

        // Converted lists where PMDomain.Entity is needed in the view
        private List<Dossierschema> dossierschemas;
        /// <summary>
        /// Lookup lists filled once by LoadData and reused by CreateRelatie and the import, which
        /// match spreadsheet text against their Naam.
        /// </summary>
        private List<Entiteit> entiteiten;
        private List<BtwSoort> btwSoorten;
        private List<Rechtsvorm> rechtsvormen;
        private List<Land> landen;
        private List<Aanhef> aanheffen;

        #endregion Private fields

        #region Public properties

        public ListCollectionView Relaties
        {
            get { return relaties; }
            set
            {
                // HasItems is computed from this view, so it is announced together with Relaties
                // whenever the view is replaced.
                relaties = value;
                // Raise the PropertyChanged on HasItems, so everywhere the HasItems property is used, it is refreshed
                RaisePropertyChanged("HasItems");
                RaisePropertyChanged("Relaties");
            }
        }

        public Relatie Relatie
        {
            get { return _relatie; }
            set
            {
                _relatie = value;
                RaisePropertyChanged("Relatie");
            }
        }

        /// <summary>
        /// Returns true if there are any items to show.
        /// </summary>
        public bool HasItems => Relaties != null && Relaties.Count > 0;

        // Used to show Bestaande klantnummers view
        public bool IsBestaandeKlantnummersOpen
        {
            get { return isBestaandeKlantnummersOpen; }
            set
            {
                isBestaandeKlantnummersOpen = value;
                RaisePropertyChanged("IsBestaandeKlantnummersOpen");
            }
        }

        /// <summary>
        /// The searchtext when searching an relatie
        /// </summary>
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // Equal text returns early, which skips a needless re-filter of the whole list.
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;
                // Refresh re-runs the Filter from OnLoaded against the new text, so the list
                // narrows as the user types.
                Relaties.Refresh();
                RaisePropertyChanged("Zoektekst");
            }
        }

        #endregion Public properties

        #region Public lists

        public List<Dossierschema> Dossierschemas
        {
            get { return dossierschemas; }
            set
            {
                dossierschemas = value;
                RaisePropertyChanged("Dossierschemas");
            }
        }

        public List<Entiteit> Entiteiten
        {
            get { return entiteiten; }
            set
            {
                entiteiten = value;
                RaisePropertyChanged("Entiteiten");
            }
        }

        public List<BtwSoort> BtwSoorten
        {
            get { return btwSoorten; }
            set
            {
                btwSoorten = value;
                RaisePropertyChanged("BtwSoorten");
            }
        }

        public List<Rechtsvorm> Rechtsvormen
        {
            get { return rechtsvormen; }
            set
            {
                rechtsvormen = value;
                RaisePropertyChanged("Rechtsvormen");
            }
        }

        public List<Land> Landen
        {
            get { return landen; }
            set
            {
                landen = value;
                RaisePropertyChanged("Landen");
            }
        }

        public List<Aanhef> Aanheffen
        {
            get { return aanheffen; }
            set
            {
                aanheffen = value;
                RaisePropertyChanged("Aanheffen");
            }
        }

        #endregion Public lists

        #region Commands

        /// <summary>
        /// Assigned in CreateCommands; the private setters keep the view from replacing them.
        /// </summary>
        public ICommand CreateCommand { get; private set; }
        public ICommand DeleteCommand { get; private set; }
        public ICommand EditRelatieAdresCommand { get; private set; }
        public ICommand CreateRelatieAdresCommand { get; private set; }
        public ICommand DeleteRelatieAdresCommand { get; private set; }
        public ICommand CreateContactpersoonCommand { get; private set; }
        public ICommand DeleteContactpersoonCommand { get; private set; }
        public ICommand OpenEmptySheetCommand { get; private set; }
        public ICommand ImportCommand { get; private set; }
        public ICommand BestaandeKlantnummersCommand { get; private set; }
        public ICommand ImportContactsCommand { get; private set; }

        #endregion Commands

        /// <summary>
        /// Sets help file, title and read-only state; IsReadOnly is true when the current user has
        /// no mutation rights on Relaties.
        /// </summary>
        public KlantBatchInvoerViewModel(RelatieType relatieType)
        {
            helpFile = "pm-record/beheer.html";
            this.relatieType = relatieType;
            SetWindowTitle();
            IsReadOnly = !AuthorizationService.Current.HeeftMutatierechten(AutorisatieObjectID.Relaties);
        }

        #region Private helper methods

        /// <summary>
        /// An unknown RelatieType leaves WindowTitle unchanged; only the subtitle is written in
        /// every case.
        /// </summary>
        private void SetWindowTitle()
        {
            switch (relatieType)
            {
                case RelatieType.Klant:
                    WindowTitle = "Klanten";
                    break;

                case RelatieType.Prospect:
                    WindowTitle = "Prospects";
                    break;

                case RelatieType.Leverancier:
                    WindowTitle = "Leveranciers";
                    break;

                case RelatieType.Adviseur:
                    WindowTitle = "Adviseurs";
                    break;

                case RelatieType.OverigeRelatie:
                    WindowTitle = "Overige relaties";
                    break;

                default:
                    break;
            }

            WindowSubTitle = "Batch invoer";
        }

        protected override void CreateCommands()
        {
            CreateCommand = new RelayCommand(param => Create());
            DeleteCommand = new RelayCommand(param => Delete(param as Relatie));
            EditRelatieAdresCommand = new RelayCommand(param => EditRelatieAdres(param as RelatieAdres));
            // The command parameter is an AdresType name such as "Post", turned into
            // AdresType.Post by Enum.Parse in both the execute and the can-execute delegate; a
            // name that is not in the enum throws.
            CreateRelatieAdresCommand = new RelayCommand(param => CreateRelatieAdres((AdresType)Enum.Parse(typeof(AdresType), param.ToString())),
                                                         param => CanCreateRelatieAdres((AdresType)Enum.Parse(typeof(AdresType), param.ToString())));
            DeleteRelatieAdresCommand = new RelayCommand(param => DeleteRelatieAdres(param as RelatieAdres));
            // Create is enabled only for a relatie with no contact persons and delete only for one
            // with at least one, so the two buttons never are enabled at the same time for the
            // same relatie.
            CreateContactpersoonCommand = new RelayCommand(param => CreateContactpersoon(param as Relatie), param => CanCreateContactpersoon(param as Relatie));
            DeleteContactpersoonCommand = new RelayCommand(param => DeleteContactpersoon(param as Relatie), param => CanDeleteContactpersoon(param as Relatie));
            OpenEmptySheetCommand = new RelayCommand(param => OpenEmptySheet());
            ImportCommand = new RelayCommand(param => Import());
            // Open the bestaande klantnummers view
            BestaandeKlantnummersCommand = new RelayCommand(param => this.IsBestaandeKlantnummersOpen = true);
            // Contact import is enabled only while HasChanges is false, so it never runs next to
            // an unsaved batch in the main context.
            ImportContactsCommand = new RelayCommand(param => ImportContacts(), param => !HasChanges());
        }

        /// <summary>
        /// Loads the model data.
        /// </summary>
        protected override void LoadData()
        {
            // Every list except Dossierschemas and Aanheffen is sorted here by Naam; the lookups
            // must be in place before rows are imported, because CreateRelatie and CreateEntities
            // read them without null checks.
            var dossierService = new DossierService(DbContext);
            Dossierschemas = dossierService.GetDossierschemas(0);
            Entiteiten = DbContext.Entiteiten.OrderBy(e => e.Naam).ToList();
            BtwSoorten = DbContext.BtwSoorten.OrderBy(b => b.Naam).ToList();
            Rechtsvormen = DbContext.Rechtsvormen.OrderBy(r => r.Naam).ToList();
            Landen = DbContext.Landen.OrderBy(l => l.Naam).ToList();

            var service = new PersoonService(DbContext);
            Aanheffen = service.GetAanheffen();

            // Load the vrije velden
            DbContext.RelatieVrijeVelden.Load();

            // base.LoadData runs after the lookups and the free-field definitions are in memory;
            // ReadVrijeVelden later walks those definitions to find matching spreadsheet columns.
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // The view wraps the context's Local collection directly, so a relatie added by
            // CreateRelatie or removed by Delete appears or disappears without rebuilding the
            // view.
            Relaties = new ListCollectionView(DbContext.Relaties.Local)
            {
                Filter = r =>
                {
                    var relatie = (Relatie)r;
                    // The person of the default contact, if there is one, lets a relatie also be
                    // found by that person's full name, roepnaam or BSN.
                    var persoon = relatie.DefaultContactpersoon?.Persoon;

                    if (!string.IsNullOrEmpty(Zoektekst))
                    {
                        // Zoekcode and Klantnummer match only as a prefix, the names and BSN
                        // anywhere in the text, all ignoring case: "ab" finds Zoekcode "ABC" and
                        // Naam "Kabel" but not Zoekcode "XAB".
                        return
                            (!string.IsNullOrEmpty(relatie.Zoekcode) && relatie.Zoekcode.StartsWith(Zoektekst, StringComparison.OrdinalIgnoreCase)) ||
                            (!string.IsNullOrEmpty(relatie.Naam) && relatie.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)) ||
                            (relatie.Klant != null && !string.IsNullOrEmpty(relatie.Klant.Klantnummer) && relatie.Klant.Klantnummer.StartsWith(Zoektekst, StringComparison.OrdinalIgnoreCase)) ||
                            (persoon != null && ((!string.IsNullOrEmpty(persoon.VolledigeNaam) && persoon.VolledigeNaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                                              || (!string.IsNullOrEmpty(persoon.Roepnaam) && persoon.Roepnaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                                              || (!string.IsNullOrEmpty(persoon.BSN) && persoon.BSN.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))));
                    }

                    // With no search text every relatie is shown.
                    return true;
                }
            };
        }

        private void Create()
        {
            // The flag is on only while this single relatie is added; the import path calls
            // CreateRelatie without touching it.
            SelectAddedEntitiesInList = true;
            CreateRelatie(true);
            SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Builds a relatie of the window's type, adds it to the context at once, then fills the
        /// defaults the rest of the code relies on. The KvK search dialog is only offered when
        /// useKvKService is true, which Create passes and the import does not.
        /// </summary>
        private Relatie CreateRelatie(bool useKvKService = false)
        {
            var relatie = RelatieService.CreateRelatie(relatieType);

            DbContext.Relaties.Add(relatie);

            var dossierService = new DossierService(DbContext);
            dossierService.AssignDefaultSchema(relatie, Dossierschemas);

            // Assign the default entity because it is required
            relatie.Entiteit = Entiteiten.FirstOrDefault(e => e.IsDefault);
            // Without a default entity a lone entity is taken. Example: entities A and B with B
            // marked default gives B; only A, unmarked, gives A; A and B both unmarked leaves
            // Entiteit null.
            if (relatie.Entiteit == null && Entiteiten.Count == 1)
            {
                relatie.Entiteit = Entiteiten.Single();
            }

            if (relatie.Klant != null)
            {
                // The BTW kind is only preset when there is exactly one to choose from.
                if (BtwSoorten.Count == 1)
                {
                    relatie.Klant.BtwSoort = BtwSoorten.Single();
                }

                // The KvK search is shown only for a relatie with a Klant that was created through
                // this call with the flag set and whose IsAdded is true.
                if (useKvKService && relatie.IsAdded)
                {
                    var kvkClientFactory = new KvkClientFactory();
                    var dialogModel = new SearchDialogModel(null);

                    // Merge the custom client with the KvK data
                    dialogModel.DialogConfirmed += (sender, eventArgs) =>
                    {
                        // The KvK client is created only when the user confirms, and
                        // KlantMerger.Merge receives the Relatie property together with the chosen
                        // search result.
                        var client = kvkClientFactory.CreateClient();
                        var merger = new KlantMerger(DbContext, client);

                        merger.Merge(Relatie, dialogModel.SelectedSearchResult);
                    };

                    global::UserInterface.MVVM.WindowService.Current.ShowDialog(dialogModel);
                }
            }

            // Raise the PropertyChanged so the HasItems property is up to date
            OnPropertyChanged("HasItems");

            return relatie;
        }

        private void Delete(Relatie relatie)
        {
            // Ask the user for confirmation
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, relatie)).GetValueOrDefault())
            {
                return;
            }

            // Addresses and contacts are removed before the relatie itself, by type; the helpers
            // return quietly when a type or contact is absent, so all four types can be passed
            // without checking.
            DeleteRelatieAdres(relatie, AdresType.Vestiging);
            DeleteRelatieAdres(relatie, AdresType.Post);
            DeleteRelatieAdres(relatie, AdresType.Factuur);
            DeleteRelatieAdres(relatie, AdresType.Statutair);

            DeleteContactpersoon(relatie);

            DbContext.Relaties.Remove(relatie);

            // If all items in the DbContext are deleted, reload the model
            if (!DbContext.Relaties.Local.Any())
            {
                ReloadModel();
            }
        }

        private void EditRelatieAdres(RelatieAdres relatieAdres)
        {
            var adresEditViewModel = new AdresEditViewModel(relatieAdres.Adres);
            adresEditViewModel.DialogConfirmed += (sender, e) =>
            {
                // The dialog edits LandID, so the Land navigation is looked up again from the
                // loaded Landen; an ID not in that list leaves Land null.
                relatieAdres.Adres.Land = Landen.SingleOrDefault(l => l.ID == relatieAdres.Adres.LandID);

                if (relatieAdres.Relatie.Klant != null)
                {
                    // Update the Postadres in sidebar
                    relatieAdres.Relatie.Klant.RaisePropertyChanged("IsGevestigdInNederland");
                }
            };

            WindowService.Current.ShowDialog(adresEditViewModel);
        }

        private void CreateRelatieAdres(AdresType adresType)
        {
            var adres = new Adres { LandID = 206 }; // Prefill Nederland
            var adresEditViewModel = new AdresEditViewModel(adres);
            adresEditViewModel.DialogConfirmed += (sender, e) =>
            {
                // This method adds nothing to the context until the dialog is confirmed; only then
                // is the address linked to the selected Relatie.
                adres.Land = Landen.SingleOrDefault(l => l.ID == adres.LandID);
                this.CreateRelatieAdres(Relatie, adres, adresType);

                if (Relatie.Klant != null)
                {
                    // Also update the Postadres in sidebar
                    Relatie.Klant.RaisePropertyChanged("IsGevestigdInNederland");
                }

                if (Relatie.Leverancier != null)
                {
                    // Also update the Postadres in sidebar
                    Relatie.Leverancier.RaisePropertyChanged("IsGevestigdInNederland");
                }
            };

            WindowService.Current.ShowDialog(adresEditViewModel);
        }

        /// <summary>
        /// Adding the RelatieAdres link also adds the new Adres it points to; the property change
        /// named after the type lets bindings on Vestigingsadres, Postadres, Factuuradres or
        /// StatutairAdres read the new value.
        /// </summary>
        private void CreateRelatieAdres(Relatie relatie, Adres adres, AdresType adresType)
        {
            var relatieAdres = new RelatieAdres { Relatie = relatie, Adres = adres, AdresType = adresType };
            DbContext.RelatieAdressen.Add(relatieAdres);

            if (adresType == AdresType.Vestiging)
            {
                relatie.RaisePropertyChanged("Vestigingsadres"); // Update the sidebar
            }
            else if (adresType == AdresType.Post)
            {
                relatie.RaisePropertyChanged("Postadres");
            }
            else if (adresType == AdresType.Factuur)
            {
                relatie.RaisePropertyChanged("Factuuradres");
            }
            else if (adresType == AdresType.Statutair)
            {
                relatie.RaisePropertyChanged("StatutairAdres");
            }
        }

        /// <summary>
        /// A relatie holds at most one address per AdresType through this command: with a Post
        /// address present, the Post button is disabled while Factuur stays enabled. No selected
        /// relatie disables all four.
        /// </summary>
        private bool CanCreateRelatieAdres(AdresType adresType)
        {
            // The adres can't be created if the relatie adres already exists
            return Relatie != null && !Relatie.RelatieAdressen.Any(ra => ra.AdresType == adresType);
        }

        /// <summary>
        /// Asks the user, removes the address by its own relatie and type, and then refreshes
        /// IsGevestigdInNederland on the selected Relatie's Klant and Leverancier.
        /// </summary>
        private void DeleteRelatieAdres(RelatieAdres relatieAdres)
        {
            // Ask the user for confirmation
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, "het adres")).GetValueOrDefault())
            {
                return;
            }

            DeleteRelatieAdres(relatieAdres.Relatie, relatieAdres.AdresType);

            if (Relatie.Klant != null)
            {
                // Also update the Postadres in sidebar
                Relatie.Klant.RaisePropertyChanged("IsGevestigdInNederland");
            }

            if (Relatie.Leverancier != null)
            {
                // Also update the Postadres in sidebar
                Relatie.Leverancier.RaisePropertyChanged("IsGevestigdInNederland");
            }
        }

        /// <summary>
        /// A null relatie or a type it lacks is a no-op. SingleOrDefault throws if the relatie
        /// holds two addresses of the same type.
        /// </summary>
        private void DeleteRelatieAdres(Relatie relatie, AdresType adresType)
        {
            if (relatie == null)
            {
                return;
            }

            var relatieAdres = relatie.RelatieAdressen.SingleOrDefault(ra => ra.AdresType == adresType);
            if (relatieAdres == null)
            {
                return;
            }

            // The Adres is removed along with the link, not only the link itself.
            DbContext.Adressen.Local.Remove(relatieAdres.Adres);
            DbContext.RelatieAdressen.Local.Remove(relatieAdres);

            if (adresType == AdresType.Vestiging)
            {
                relatie.RaisePropertyChanged("Vestigingsadres");
            }
            else if (adresType == AdresType.Post)
            {
                relatie.RaisePropertyChanged("Postadres");
            }
            else if (adresType == AdresType.Factuur)
            {
                relatie.RaisePropertyChanged("Factuuradres");
            }
            else if (adresType == AdresType.Statutair)
            {
                relatie.RaisePropertyChanged("StatutairAdres");
            }
        }

        /// <summary>
        /// Adds an empty default contact with a blank photo record; the BSN mask starts enabled,
        /// matching the import's default when the Nederlands BSN-nummer cell is empty.
        /// </summary>
        private void CreateContactpersoon(Relatie relatie)
        {
            var relatieContactpersoon = new RelatieContactpersoon
            {
                Relatie = relatie,
                Persoon = new Persoon
                {
                    PersoonFoto = new PersoonFoto(),
                    IsBsnMaskEnabled = true
                },
                IsDefault = true
            };

            DbContext.RelatieContactpersonen.Add(relatieContactpersoon);
            // DefaultContactpersoon is announced so bindings on it read the new contact.
            relatie.RaisePropertyChanged("DefaultContactpersoon");
        }

        private bool CanCreateContactpersoon(Relatie relatie) => relatie != null && relatie.RelatieContactpersonen.Count == 0;

        private void DeleteContactpersoon(Relatie relatie)
        {
            if (relatie == null || relatie.RelatieContactpersonen == null)
            {
                return;
            }

            // ToList takes a snapshot, so the loop keeps working if removing entities changes the
            // relatie's collection under it; each contact's photo and person are removed along
            // with the link.
            foreach (var relatieContactpersoon in relatie.RelatieContactpersonen.ToList())
            {
                DbContext.PersoonFotos.Local.Remove(relatieContactpersoon.Persoon.PersoonFoto);
                DbContext.Personen.Local.Remove(relatieContactpersoon.Persoon);
                DbContext.RelatieContactpersonen.Local.Remove(relatieContactpersoon);
            }

            relatie.RaisePropertyChanged("DefaultContactpersoon");
        }

        private bool CanDeleteContactpersoon(Relatie relatie) => relatie != null && relatie.RelatieContactpersonen.Count > 0;

        /// <summary>
        /// Writes the embedded template to the configured temp folder and opens it with
        /// Process.Start; a missing resource makes the command do nothing. File.Create overwrites
        /// an earlier copy with the same name there.
        /// </summary>
        private void OpenEmptySheet()
        {
            // Get the resource
            var assembly = Assembly.GetExecutingAssembly();
            var resourceStream = assembly.GetManifestResourceStream("UserInterface.Resources.PM-Record-Import.xlsx");
            if (resourceStream == null)
            {
                return;
            }

            // Copy resource to temp folder
            var sheetPath = Path.Combine(ConfigService.Current.TempPath, "PM-Record-Import.xlsx");
            using (var file = File.Create(sheetPath))
            {
                resourceStream.CopyTo(file);
            }
            // Start process to open the Excel sheet
            Process.Start(sheetPath);
        }

        private void Import()
        {
            // Read excel sheet and save as DataTable
            DataTable dataTable = ReadExcelFile();
            // ReadExcelFile returns null on a cancelled dialog or a failed read, which ends the
            // import before any context setting is changed.
            if (dataTable == null)
            {
                return;
            }

            // Change tracking is off while many entities are added and turned back on afterwards.
            // It is also restored when CreateEntities throws.
            DbContext.Configuration.AutoDetectChangesEnabled = false;

            // Disable event handling to prevent event loop
            WindowService.Current.DisableUserInput();

            try
            {
                // The finally block brings user input and automatic change detection back even
                // when a row throws partway; relaties added before the exception stay in the
                // context.
                CreateEntities(dataTable);
            }
            finally
            {
                // Enable again.
                WindowService.Current.EnableUserInput();

                DbContext.Configuration.AutoDetectChangesEnabled = true;
            }
        }

        private void ImportContacts()
        {
            // The contact import goes on only when the InvoerPMSleuteltjeView dialog closes with
            // DialogResult true.
            var sleuteltjeWindow = new InvoerPMSleuteltjeView();
            sleuteltjeWindow.ShowDialog();
            if (sleuteltjeWindow.DialogResult != true)
            {
                return;
            }

            // Read excel sheet and save as DataTable
            DataTable dataTable = ReadExcelFile();
            if (dataTable == null)
            {
                return;
            }

            // A separate context holds the contact import, so its changes never mix with the batch
            // in DbContext; disposing it without Save drops everything it added.
            using (var tempDbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                tempDbContext.Configuration.AutoDetectChangesEnabled = false;

                // Disable event handling to prevent event loop
                WindowService.Current.DisableUserInput();
                // CreateContactsEntities returns null only for a null table; an empty log still
                // reaches the confirmation question below.
                var logs = CreateContactsEntities(dataTable, tempDbContext);
                // Enable again.
                WindowService.Current.EnableUserInput();

                tempDbContext.Configuration.AutoDetectChangesEnabled = true;

                if (logs == null)
                {
                    return;
                }

                var question = "Lees het resultaat van de import goed door en bevestig eventueel het opslaan van de wijzigingen:\r\n\r\n"
                             + logs
                             + "\r\n\r\n"
                             + "Wilt u de wijzigingen opslaan?";

                // Save runs only on an explicit yes; a no, or a closed dialog giving null, falls
                // through and the context is discarded on dispose.
                if (WindowService.Current.ShowConfirmationDialog(question).GetValueOrDefault())
                {
                    tempDbContext.Save();
                    WindowService.Current.ShowMessageDialog("Import geslaagd!");
                }
            }
        }

        /// <summary>
        /// Returns null when the dialog is cancelled or reading fails. It reads only the sheet
        /// "BRANODEX-Record NAW-import". .xlsx files use the ACE provider with a header row. Other
        /// extensions use Jet with the first row as headers. IMEX=1 reads mixed columns as text.
        /// </summary>
        private DataTable ReadExcelFile()
        {
            var dataTable = new DataTable();
            // The filter pattern *.xls* lets the user pick .xls, .xlsx, .xlsm and .xlsb files
            // alike.
            var openFileResult = WindowService.Current.ShowOpenFileDialog("Kies een Microsoft Excel bestand", "Excel-werkmap (*.xls*)|*.xls*");
            if (openFileResult == null)
            {
                return null;
            }

            // Open Excel spreadsheet containing the data
            OleDbConnection excelConnection = new OleDbConnection(String.Format(
                    Path.GetExtension(openFileResult.FileName).ToLower() == ".xlsx"
                    ? "Provider=Microsoft.ACE.OLEDB.12.0;Data Source={0};Extended Properties=\"Excel 12.0 Xml;HDR=YES;IMEX=1;\""
                    : "Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};Extended Properties=\"Excel 8.0;IMEX=1;\"",
                    openFileResult.FileName));

            // The provider is picked by extension after ToLower, so "Data.XLSX" uses the ACE
            // string while "data.xlsm" falls to the Jet string.
            excelConnection.Open();

            // The table schema only serves to check that the workbook exposes at least one sheet;
            // an empty result throws a ServiceException to the caller instead of returning null.
            DataTable excelSchema = excelConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, null);
            if (excelSchema == null || excelSchema.Rows.Count < 1)
            {
                throw new BRANODEX.ServiceException("\r\nEr is een probleem met het inlezen van het Excel bestand:\r\n\r\nKan het eerste worksheet niet lezen.\r\n");
            }

            //Only worksheet PM-Record import
            var sheet = "PM-Record NAW-import$";

            // Create DbCommand
            var objCmdSelect = new OleDbCommand(string.Format("SELECT * FROM [{0}]", sheet), excelConnection);
            // OLE DB names a worksheet by its name followed by $, and the brackets are needed
            // because the name contains spaces; a workbook without that sheet makes Fill fail into
            // the catch below.
            OleDbDataAdapter objAdapter = new OleDbDataAdapter(objCmdSelect);

            try
            {
                // Load data from sheet into datatable
                objAdapter.Fill(dataTable);
            }
            catch (Exception ex)
            {
                var exMessage = new StringBuilder("");
                exMessage.AppendLine("Er is een fout opgetreden bij het inlezen van het Excel import spreadsheet.");
                exMessage.AppendLine();

                string othersInnerException = null; // Moet voor gebruik in exMessage worden gedeclareerd en geinitialiseerd
                // Fill keeps the rows read before the failing one, so the count points at the
                // broken spreadsheet row: with 10 rows read, the message names row 12.
                if (dataTable.Rows != null && dataTable.Rows.Count > 0)
                {
                    exMessage.AppendLine(string.Format("Rij {0} in het spreadsheet kan niet worden ingelezen vanwege ongeldige data.", dataTable.Rows.Count + 2)); // rows count + 2 omdat je eerste regel overslaat en dan nog eens omdat een spreadsheet bij een lijst vanaf 0 begint te tellen
                    exMessage.AppendLine();

                    // Show the last client name in the error message
                    DataRow lastRow = dataTable.Rows[dataTable.Rows.Count - 1];
                    var laatsteKlantNaam = GetTextFromDataRow(lastRow, "Klantnaam");

                    if (!string.IsNullOrWhiteSpace(laatsteKlantNaam))
                    {
                        exMessage.AppendLine(string.Format("De laatst ingelezen klant is {0}.", laatsteKlantNaam));
                    }
                }

                WindowService.Current.ShowErrorDialog(ex, string.Format(exMessage.ToString(), othersInnerException));

                // Null tells both callers to stop; the error dialog has already been shown.
                dataTable = null;
            }

            if (excelConnection != null)
            {
                excelConnection.Close();
                excelConnection.Dispose();
            }

            return dataTable;
        }

        /// <summary>
        /// Turns each spreadsheet row into a new relatie in DbContext, from the top down until the
        /// first row without Klantnaam; nothing is validated here, that waits for OnSaving.
        /// </summary>
        private void CreateEntities(DataTable dataTable)
        {
            if (dataTable == null)
            {
                return;
            }

            foreach (DataRow dataRow in dataTable.Rows)
            {
                var relatieNaam = GetTextFromDataRow(dataRow, "Klantnaam");
                if (string.IsNullOrWhiteSpace(relatieNaam))
                {
                    break;// Stop at the first empty line
                }

                // CreateRelatie without the KvK flag adds the relatie with its defaults first; the
                // row's values then overwrite them, and a lookup that finds no match keeps the
                // default.
                var relatie = CreateRelatie();

                // Free-field values are read before the addresses and linked to this relatie
                // through new RelatieVrijVeldWaarde entities.
                ReadVrijeVelden(dataRow, relatie);

                // Create adressen
                Adres adres = GetAdresFromDataRow(dataRow, "Vestiging");
                if (adres != null)
                {
                    this.CreateRelatieAdres(relatie, adres, AdresType.Vestiging);
                }

                // IsGevestigdInNederland is raised right after the Vestiging address is linked;
                // the number parsers further down choose their format by that same property.
                if (relatie.Klant != null)
                {
                    relatie.Klant.RaisePropertyChanged("IsGevestigdInNederland");
                }

                adres = GetAdresFromDataRow(dataRow, "Post");
                if (adres != null)
                {
                    this.CreateRelatieAdres(relatie, adres, AdresType.Post);
                }

                adres = GetAdresFromDataRow(dataRow, "Factuur");
                if (adres != null)
                {
                    this.CreateRelatieAdres(relatie, adres, AdresType.Factuur);
                }

                adres = GetAdresFromDataRow(dataRow, "Statutair");
                if (adres != null)
                {
                    this.CreateRelatieAdres(relatie, adres, AdresType.Statutair);
                }

                // All text goes through GetTextFromDataRow, so an empty or missing column stores
                // null rather than an empty string.
                relatie.Naam = relatieNaam;
                relatie.Zoekcode = GetTextFromDataRow(dataRow, "Zoekcode");
                relatie.Telefoonnummer = GetTelefoonnummerFromDataRow(dataRow, "Telefoonnummer");
                relatie.Telefoonnummer2 = GetTelefoonnummerFromDataRow(dataRow, "Telefoonnummer 2");
                relatie.Faxnummer = GetTelefoonnummerFromDataRow(dataRow, "Faxnummer");
                relatie.Email = GetTextFromDataRow(dataRow, "Email");
                relatie.Internetadres = GetTextFromDataRow(dataRow, "Internetadres");

                if (relatie.Klant != null)
                {
                    relatie.Klant.Klantnummer = GetTextFromDataRow(dataRow, "Klantnummer");
                    // Only the text "particulier", in any case, sets IsParticulier; an empty or
                    // other cell gives false.
                    relatie.Klant.IsParticulier = (GetTextFromDataRow(dataRow, "Klantsoort") ?? "").ToLower() == "particulier";

                    // Lookups such as this one match the cell text to Naam exactly and
                    // case-sensitively; no match keeps what CreateRelatie set.
                    Rechtsvorm rechtsvorm = Rechtsvormen.SingleOrDefault(r => r.Naam == GetTextFromDataRow(dataRow, "Rechtsvorm"));
                    if (rechtsvorm != null)
                    {
                        relatie.Klant.Rechtsvorm = rechtsvorm;
                    }

                    var nummer = GetTextFromDataRow(dataRow, "RSIN");
                    relatie.Klant.RSIN = Nummerformaat.CreateFormaat(Nummertype.RSIN, relatie.Klant.IsGevestigdInNederland).Parse(nummer);

                    nummer = GetTextFromDataRow(dataRow, "BTW-nummer");
                    relatie.Klant.BtwNummer = Nummerformaat.CreateFormaat(Nummertype.BTW, relatie.Klant.IsGevestigdInNederland).Parse(nummer);
                    // With a BTW-nummer present, that one value fills both BtwNummer and
                    // BtwIdentificatienummer.
                    relatie.Klant.BtwIdentificatienummer = relatie.Klant.BtwNummer;
                    // When BTW-nummer yields null, the Omzetbelastingnummer and
                    // BTW-identificatienummer columns fill the two fields separately, so they can
                    // then differ.
                    if (relatie.Klant.BtwNummer == null)
                    {
                        nummer = GetTextFromDataRow(dataRow, "Omzetbelastingnummer");
                        relatie.Klant.BtwNummer = Nummerformaat.CreateFormaat(Nummertype.BTW, relatie.Klant.IsGevestigdInNederland).Parse(nummer);
                        nummer = GetTextFromDataRow(dataRow, "BTW-identificatienummer");
                        relatie.Klant.BtwIdentificatienummer = Nummerformaat.CreateFormaat(Nummertype.BTW, relatie.Klant.IsGevestigdInNederland).Parse(nummer);
                    }

                    nummer = GetTextFromDataRow(dataRow, "LH-nummer");
                    relatie.Klant.LhNummer = Nummerformaat.CreateFormaat(Nummertype.LHNummer, relatie.Klant.IsGevestigdInNederland).Parse(nummer);
                    relatie.Klant.DatumOprichting = GetDateFromDataRow(dataRow, "Datum oprichting");

                    nummer = GetTextFromDataRow(dataRow, "KvK-nummer");
                    nummer = Nummerformaat.CreateFormaat(Nummertype.KvK, relatie.Klant.IsGevestigdInNederland).Parse(nummer);
                    // For a klant gevestigd in Nederland a parsed KvK number of seven characters
                    // gets a leading zero: "1234567" becomes "01234567"; other lengths and other
                    // klanten keep the parsed value.
                    if (relatie.Klant.IsGevestigdInNederland && nummer != null && nummer.Length == 7)
                    {
                        nummer = "0" + nummer;
                    }
                    relatie.Klant.KvkNummer = nummer;

                    relatie.Klant.InschrijfdatumKvK = GetDateFromDataRow(dataRow, "Inschrijfdatum KvK");

                    BtwSoort btwSoort = BtwSoorten.SingleOrDefault(b => b.Naam == GetTextFromDataRow(dataRow, "BTW-type"));
                    if (btwSoort != null)
                    {
                        relatie.Klant.BtwSoort = btwSoort;
                    }

                    // Digitale factuur stays null for an empty or unrecognised cell, unlike
                    // Vervallen below, which falls back to false.
                    relatie.Klant.IsDigitaalFactureren = GetBooleanFromDataRow(dataRow, "Digitale factuur");
                    relatie.Klant.EmailDigitaleFactuur = GetTextFromDataRow(dataRow, "Email digitale factuur");
                    relatie.Klant.EmailDigitaleFactuur2 = GetTextFromDataRow(dataRow, "Email 2 digitale factuur");
                }

                Entiteit entiteit = Entiteiten.SingleOrDefault(e => e.Naam == GetTextFromDataRow(dataRow, "Entiteit"));
                if (entiteit != null)
                {
                    relatie.Entiteit = entiteit;
                }

                Dossierschema dossierschema = Dossierschemas.SingleOrDefault(d => d.Naam == GetTextFromDataRow(dataRow, "Dossierschema"));
                if (dossierschema != null)
                {
                    relatie.Dossierschema = dossierschema;
                }

                // Vervallen goes to a different flag per RelatieType: Klant, Leverancier and
                // Adviseur use their own object, Prospect and OverigeRelatie use the relatie's
                // IsOverigeVervallen.
                var isVervallen = GetBooleanFromDataRow(dataRow, "Vervallen").GetValueOrDefault();
                switch (relatieType)
                {
                    case RelatieType.Klant:
                        relatie.Klant.IsVervallen = isVervallen;
                        break;
                    case RelatieType.Prospect:
                        relatie.IsOverigeVervallen = isVervallen;
                        break;
                    case RelatieType.Leverancier:
                        relatie.Leverancier.IsVervallen = isVervallen;
                        break;
                    case RelatieType.Adviseur:
                        relatie.Adviseur.IsVervallen = isVervallen;
                        break;
                    case RelatieType.OverigeRelatie:
                        relatie.IsOverigeVervallen = isVervallen;
                        break;
                    default:
                        break;
                }

                // Create relatieContactpersoon

                RelatieContactpersoon relatieContactpersoon = GetContactpersoonFromDataRow(dataRow);
                // A row with any contact data gets a contact person linked to this relatie and
                // given the same Vervallen state.
                if (relatieContactpersoon != null)
                {
                    relatieContactpersoon.Relatie = relatie;
                    DbContext.RelatieContactpersonen.Add(relatieContactpersoon);

                    relatieContactpersoon.IsVervallen = isVervallen;
                }
            }
        }

        /// <summary>
        /// CreateContactsEntities
        /// </summary>
        /// <param name="dataTable">The table with rows to import</param>
        /// <param name="tempDbContext">The temporary dbContext to import in</param>
        /// <returns>If succesfull a string with the logging</returns>
        private string CreateContactsEntities(DataTable dataTable, Entities tempDbContext)
        {
            // Each row names an existing relatie by Zoekcode and describes one contact person;
            // each handled row writes a line to the log numbered from 1 for the first data row.
            // Rows with an empty Zoekcode are passed over without a log line.
            if (dataTable == null)
            {
                return null;
            }
            // All persons are loaded so the BSN lookup below can search Local, which also holds
            // persons added by earlier rows of this same import.
            tempDbContext.Personen.Load();
            List<Aanhef> aanhefs = tempDbContext.Aanheffen.ToList();
            var logger = new StringBuilder();
            int rowNumber = 0;
            foreach (DataRow dataRow in dataTable.Rows)
            {
                rowNumber++;
                var zoekcode = GetTextFromDataRow(dataRow, "Zoekcode");
                if (!string.IsNullOrWhiteSpace(zoekcode))
                {
                    // Zoekcode matching ignores case, so "abc" in the sheet finds relatie "ABC".
                    if (!tempDbContext.Relaties.Any(r => r.Zoekcode.ToLower() == zoekcode.ToLower()))
                    {
                        logger.AppendLine($"{rowNumber}: GEEN ACTIE - Relatie met zoekcode {zoekcode} bestaat niet.");
                    }
                    else
                    {
                        var achternaam = GetTextFromDataRow(dataRow, "Achternaam");
                        var geboortenaam = GetTextFromDataRow(dataRow, "Geboortenaam");
                        var roepnaam = GetTextFromDataRow(dataRow, "Roepnaam");
                        var voorletters = GetTextFromDataRow(dataRow, "Voorletters");
                        var tussenvoegsels = GetTextFromDataRow(dataRow, "Tussenvoegsels");
                        var geslacht = GetTextFromDataRow(dataRow, "Geslacht");
                        var aanheftext = GetTextFromDataRow(dataRow, "Aanhef");
                        var aanhef = aanhefs.SingleOrDefault(a => a.Naam == aanheftext);
                        var voorvoegsels = GetTextFromDataRow(dataRow, "Titel(s) voor");
                        var achtervoegsels = GetTextFromDataRow(dataRow, "Titel(s) achter");
                        var isBsnMaskEnabled = GetBooleanFromDataRow(dataRow, "Nederlands BSN-nummer").GetValueOrDefault(true);
                        var bsn = GetTextFromDataRow(dataRow, "BSN-nummer");
                        bsn = Nummerformaat.CreateFormaat(Nummertype.BSN, isBsnMaskEnabled).Parse(bsn);
                        var geboortedatum = GetDateFromDataRow(dataRow, "Geboortedatum");
                        var geboorteplaats = GetTextFromDataRow(dataRow, "Geboorteplaats");
                        var email = GetTextFromDataRow(dataRow, "Persoon - Email");
                        var mobiel = GetTelefoonnummerFromDataRow(dataRow, "Mobiel");
                        // A row missing Achternaam or Geslacht ends the loop, not just the row:
                        // later rows are not read and the log built so far is returned.
                        if (string.IsNullOrWhiteSpace(achternaam) || string.IsNullOrWhiteSpace(geslacht))
                        {
                            break;
                        }

                        BRANODEX.Domain.Relatie relatie = tempDbContext.Relaties
                                                        .Include(r => r.RelatieContactpersonen.Select(rc => rc.Persoon.Aanhef))
                                                            .FirstOrDefault(r => r.Zoekcode.ToLower() == zoekcode.ToLower());
                        Persoon persoon = null;
                        if (!string.IsNullOrWhiteSpace(bsn))
                        {
                            // A BSN matching a known person reuses that person; if this relatie
                            // already links to it, the row is logged as no action and skipped.
                            persoon = tempDbContext.Personen.Local.FirstOrDefault(p => p.BSN != null && p.BSN.Equals(bsn, StringComparison.OrdinalIgnoreCase));
                            if (persoon != null && relatie.RelatieContactpersonen.Any(c => c.Persoon == persoon))
                            {
                                logger.AppendLine($"{rowNumber}: GEEN ACTIE - Relatie met zoekcode {zoekcode} heeft al een contactpersoon met BSN {bsn}.");
                                continue;
                            }
                        }
                        bool nieuwPersoon = false;
                        if (persoon == null)
                        {
                            nieuwPersoon = true;

                            persoon = new Persoon
                            {
                                PersoonFoto = new PersoonFoto(),
                                Achternaam = achternaam,
                                Geboortenaam = geboortenaam,
                                Roepnaam = roepnaam,
                                Voorletters = voorletters,
                                Tussenvoegsels = tussenvoegsels,
                                IsVrouw = (geslacht ?? "").ToLower() == "vrouw",
                                Aanhef = aanhef,
                                Voorvoegsels = voorvoegsels,
                                Achtervoegsels = achtervoegsels,
                                IsBsnMaskEnabled = isBsnMaskEnabled,
                                BSN = bsn,
                                Geboortedatum = geboortedatum,
                                Geboorteplaats = geboorteplaats
                            };

                            // Without a matching Aanhef a fixed AanhefID is picked from IsVrouw,
                            // the same pair GetContactpersoonFromDataRow uses.
                            if (persoon.Aanhef == null)
                            {
                                persoon.AanhefID = persoon.IsVrouw ? 19 : 3;
                            }
                        }

                        // Als er al een Contactpersoon met IsDefault == true bij relatie hoort
                        var relContacts = relatie.RelatieContactpersonen;
                        // Dan overslaan zodat relatie met geimporteerde Contactpersoon niet 2 of meer default zal hebben.
                        bool contactIsDefault = !relContacts.Any(c => c.IsDefault);
                        // The new link is default only when the relatie has no default contact
                        // yet; a relatie that already has one gets the imported contact with
                        // IsDefault false.
                        var relatieContactpersoon = new RelatieContactpersoon
                        {
                             Persoon = persoon,
                             Email = email,
                             Mobiel = mobiel,
                             IsDefault = contactIsDefault
                        };
                        relatieContactpersoon.Relatie = relatie;
                        tempDbContext.RelatieContactpersonen.Add(relatieContactpersoon);
                        if (nieuwPersoon)
                        {
                            logger.AppendLine($"{rowNumber}: ACTIE - Bij relatie met zoekcode {zoekcode} een contactpersoon toevoegen en een NIEUWE PERSOON aanmaken: {persoon.VolledigeNaam} met BSN {bsn}.");
                        }
                        else
                        {
                            logger.AppendLine($"{rowNumber}: ACTIE - Bij relatie met zoekcode {zoekcode} een contactpersoon toevoegen met een al AANWEZIGE PERSOON met BSN: {bsn}.");
                        }
                    }
                }
            }

            // An empty string means no row produced a log line.
            return logger.ToString();
        }

        /// <summary>
        /// Each free-field definition is matched to a column of the same name with every '.'
        /// written as '#', the form in which OLE DB reports Excel headers containing a period: a
        /// field "Nr. intern" is read from column "Nr# intern". Only non-blank cells create a
        /// value.
        /// </summary>
        private void ReadVrijeVelden(DataRow dataRow, Relatie relatie)
        {
            foreach (var vrijVeld in DbContext.RelatieVrijeVelden)
            {
                var naam = vrijVeld.Naam.Replace(".", "#");
                var waarde = GetTextFromDataRow(dataRow, naam);
                if (!string.IsNullOrWhiteSpace(waarde))
                {
                    var vrijVeldWaarde = new RelatieVrijVeldWaarde
                        {
                            Relatie = relatie, VrijVeld = vrijVeld, Waarde = waarde
                        };
                    DbContext.RelatieVrijeVeldWaarden.Add(vrijVeldWaarde);
                }
            }
        }

        /// <summary>
        /// The single place that reads a cell: a missing column, a null, a DBNull (whose ToString
        /// is empty) or only whitespace all give null; anything else comes back trimmed. Callers
        /// therefore test for null alone and can read optional columns without checking the sheet
        /// layout.
        /// </summary>
        private string GetTextFromDataRow(DataRow dataRow, string columnName)
        {
            if (!dataRow.Table.Columns.Contains(columnName))
            {
                return null;
            }

            if (dataRow[columnName] == null)
            {
                return null;
            }

            var waarde = dataRow[columnName].ToString().Trim();
            if (string.IsNullOrWhiteSpace(waarde))
            {
                return null;
            }
            else
            {
                return waarde;
            }
        }

        /// <summary>
        /// Text no Telefoonformaat recognises is kept as typed, trimmed, so an unusual number is
        /// never dropped; a recognised one is rewritten by that format's Parse.
        /// </summary>
        private string GetTelefoonnummerFromDataRow(DataRow dataRow, string columnName)
        {
            var telefoonnummer = GetTextFromDataRow(dataRow, columnName);
            if (string.IsNullOrWhiteSpace(telefoonnummer))
            {
                return null;
            }

            var formaat = Telefoonformaat.FindMatchingFormaat(telefoonnummer);
            if (formaat == null)
            {
                return telefoonnummer;
            }
            else
            {
                return formaat.Parse(telefoonnummer);
            }
        }

        /// <summary>
        /// Only text matching RegularExpressions.PostcodeNL is normalised: six characters get a
        /// space after the fourth and the result is upper-cased, so "1234ab" becomes "1234 AB" when
        /// the pattern accepts it. Other text is kept trimmed but otherwise as typed.
        /// </summary>
        private string GetPostcodeFromDataRow(DataRow dataRow, string columnName)
        {
            var postcode = GetTextFromDataRow(dataRow, columnName);
            if (string.IsNullOrWhiteSpace(postcode))
            {
                return null;
            }

            var regex = new Regex(RegularExpressions.PostcodeNL);
            if (!regex.Match(postcode).Success)
            {
                return postcode;
            }
            else
            {
                if (postcode.Length == 6)
                {
                    postcode = postcode.Insert(4, " ");
                }
                return postcode.ToUpper();
            }
        }

        /// <summary>
        /// A filled-in cell that fails to parse gives null. Parsing uses the current
        /// culture.
        /// </summary>
        private DateTime? GetDateFromDataRow(DataRow dataRow, string columnName)
        {
            // Cells read as text arrive in whatever form OLE DB produced, so the same cell can
            // parse under one culture and give null under another.
            var datumVeld = GetTextFromDataRow(dataRow, columnName);
            if (!string.IsNullOrWhiteSpace(datumVeld))
            {
                DateTime datum;
                return DateTime.TryParse(datumVeld, out datum) ? datum : (DateTime?)null;
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Accepts true/ja and false/nee in any case; anything else, such as "yes" or "1", and an
        /// empty cell give null, leaving the caller's GetValueOrDefault to choose the fallback:
        /// false for Vervallen, true for Nederlands BSN-nummer.
        /// </summary>
        private bool? GetBooleanFromDataRow(DataRow dataRow, string columnName)
        {
            var boolean = GetTextFromDataRow(dataRow, columnName);
            if (!string.IsNullOrWhiteSpace(boolean))
            {
                if (boolean.ToLower() == "true" || boolean.ToLower() == "ja")
                {
                    return true;
                }
                else if (boolean.ToLower() == "false" || boolean.ToLower() == "nee")
                {
                    return false;
                }
                else
                {
                    return null;
                }
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Reads six columns named after the prefix, such as "Post - Straat" and "Post - Land". An
        /// address exists only when at least one of the five text columns is filled; a Land cell on
        /// its own yields no address.
        /// </summary>
        private Adres GetAdresFromDataRow(DataRow dataRow, string adresPrefix)
        {
            var straat = GetTextFromDataRow(dataRow, string.Format("{0} - Straat", adresPrefix));
            var huisnr = GetTextFromDataRow(dataRow, string.Format("{0} - Huisnr", adresPrefix));
            var huisnummertoevoeging = GetTextFromDataRow(dataRow, string.Format("{0} - Huisnr toevoeging", adresPrefix));
            var postcode = GetPostcodeFromDataRow(dataRow, string.Format("{0} - Postcode", adresPrefix));
            var plaats = GetTextFromDataRow(dataRow, string.Format("{0} - Plaats", adresPrefix));
            Land land = Landen.SingleOrDefault(l => l.Naam == GetTextFromDataRow(dataRow, string.Format("{0} - Land", adresPrefix)));

            if (string.IsNullOrWhiteSpace(straat) && string.IsNullOrWhiteSpace(huisnr) && string.IsNullOrWhiteSpace(huisnummertoevoeging) && string.IsNullOrWhiteSpace(postcode) && string.IsNullOrWhiteSpace(plaats))
            {
                return null;
            }

            // Land is matched on Naam exactly; an unmatched or empty cell leaves it null up to
            // this point.
            if (land == null)
            {
                land = Landen.SingleOrDefault(l => l.ID == 206);// Neem Nederland als default land
            }

            // Check if this adres is a postbus
            var isPostbus = (straat ?? "").ToLower().StartsWith("postbus");
            // Any street starting with "postbus" in any case is stored as just "Postbus" without
            // toevoeging: a Straat cell of "Postbus 12" keeps only "Postbus", so the box number
            // has to come from the Huisnr column.
            if (isPostbus)
            {
                straat = "Postbus";
                huisnummertoevoeging = null;
            }

            return new Adres
            {
                IsPostbus = isPostbus,
                Straat = straat,
                Huisnummer = huisnr,
                Huisnummertoevoeging = huisnummertoevoeging,
                Postcode = postcode,
                Plaats = plaats,
                Land = land
            };
        }

        /// <summary>
        /// Builds an unattached default contact from the row's person columns; the caller links it
        /// to the relatie. The row counts as having no contact only when all fourteen values
        /// checked below are empty; the BSN mask flag alone does not count.
        /// </summary>
        private RelatieContactpersoon GetContactpersoonFromDataRow(DataRow dataRow)
        {
            var achternaam = GetTextFromDataRow(dataRow, "Achternaam");
            var geboortenaam = GetTextFromDataRow(dataRow, "Geboortenaam");
            var roepnaam = GetTextFromDataRow(dataRow, "Roepnaam");
            var voorletters = GetTextFromDataRow(dataRow, "Voorletters");
            var tussenvoegsels = GetTextFromDataRow(dataRow, "Tussenvoegsels");
            var geslacht = GetTextFromDataRow(dataRow, "Geslacht");
            Aanhef aanhef = Aanheffen.SingleOrDefault(a => a.Naam == GetTextFromDataRow(dataRow, "Aanhef"));
            var voorvoegsels = GetTextFromDataRow(dataRow, "Titel(s) voor");
            var achtervoegsels = GetTextFromDataRow(dataRow, "Titel(s) achter");
            var isBsnMaskEnabled = GetBooleanFromDataRow(dataRow, "Nederlands BSN-nummer").GetValueOrDefault(true);
            var bsn = GetTextFromDataRow(dataRow, "BSN-nummer");
            // The BSN is parsed with the format chosen by the mask flag, which is true when the
            // Nederlands BSN-nummer cell is empty or unrecognised.
            bsn = Nummerformaat.CreateFormaat(Nummertype.BSN, isBsnMaskEnabled).Parse(bsn);
            var geboortedatum = GetDateFromDataRow(dataRow, "Geboortedatum");
            var geboorteplaats = GetTextFromDataRow(dataRow, "Geboorteplaats");
            var email = GetTextFromDataRow(dataRow, "Persoon - Email");
            var mobiel = GetTelefoonnummerFromDataRow(dataRow, "Mobiel");

            if (string.IsNullOrWhiteSpace(achternaam) && string.IsNullOrWhiteSpace(geboortenaam) && string.IsNullOrWhiteSpace(roepnaam) && string.IsNullOrWhiteSpace(voorletters)
                && string.IsNullOrWhiteSpace(tussenvoegsels) && string.IsNullOrWhiteSpace(geslacht) && aanhef == null && string.IsNullOrWhiteSpace(voorvoegsels)
                && string.IsNullOrWhiteSpace(achtervoegsels) && string.IsNullOrWhiteSpace(bsn) && geboortedatum == null && string.IsNullOrWhiteSpace(geboorteplaats)
                && string.IsNullOrWhiteSpace(email) && string.IsNullOrWhiteSpace(mobiel))
            {
                return null;
            }

            // Geslacht sets IsVrouw only when it reads "vrouw" in any case; every other value,
            // including an empty cell, gives false.
            var persoon = new Persoon
            {
                PersoonFoto = new PersoonFoto(),
                Achternaam = achternaam,
                Geboortenaam = geboortenaam,
                Roepnaam = roepnaam,
                Voorletters = voorletters,
                Tussenvoegsels = tussenvoegsels,
                IsVrouw = (geslacht ?? "").ToLower() == "vrouw",
                Aanhef = aanhef,
                Voorvoegsels = voorvoegsels,
                Achtervoegsels = achtervoegsels,
                IsBsnMaskEnabled = isBsnMaskEnabled,
                BSN = bsn,
                Geboortedatum = geboortedatum,
                Geboorteplaats = geboorteplaats,
            };

            if (persoon.Aanhef == null)
            {
                // Als er geen aanhef wordt meegegeven, dan nemen we mevrouw resp. heer als standaard aanhef
                persoon.AanhefID = persoon.IsVrouw ? 19 : 3;
            }

            return new RelatieContactpersoon
            {
                Persoon = persoon,
                Email = email,
                Mobiel = mobiel,
                IsDefault = true
            };
        }

        /// <summary>
        /// Checks the relaties in the context against each other for repeated Zoekcode, Klantnummer
        /// and default-contact BSN, ignoring case and empty values. Every member of a repeated
        /// group gets an error, so "ABC" and "abc" give two. Null means no relaties, which OnSaving
        /// treats like no errors.
        /// </summary>
        private List<EntityError> GetLocalErrors()
        {
            if (DbContext.Relaties.Local == null || !DbContext.Relaties.Local.Any())
            {
                return null;
            }

            var entityErrors = new List<EntityError>();

            // Check if Zoekcode is unique
            var zoekcodeErrors = from r in DbContext.Relaties.Local.Where(r => !string.IsNullOrEmpty(r.Zoekcode))
                                 group r by r.Zoekcode.ToLower() into g
                                 where g.Count() > 1
                                 select g;

            if (zoekcodeErrors.Count() > 0)
            {
                foreach (var group in zoekcodeErrors)
                {
                    foreach (var relatie in group)
                    {
                        entityErrors.Add(new EntityError(relatie, string.Format("Zoekcode moet uniek zijn. De zoekcode {0} is voor meerdere klanten ingevuld.", relatie.Zoekcode)));
                    }
                }
            }

            // Check if KlantNummer is unique
            if (DbContext.Relaties.Local.Any(r => r.Klant != null))
            {
                // This check runs only when at least one relatie in the context has a Klant.
                var klantnrErrors = from k in DbContext.Relaties.Local.Select(r => r.Klant).Where(k => !string.IsNullOrEmpty(k.Klantnummer))
                                    group k by k.Klantnummer.ToLower() into g
                                    where g.Count() > 1
                                    select g;

                if (klantnrErrors.Count() > 0)
                {
                    foreach (var group in klantnrErrors)
                    {
                        foreach (var klant in group)
                        {
                            entityErrors.Add(new EntityError(klant, string.Format("Klantnummer moet uniek zijn. Het klantnummer {0} is voor meerdere klanten ingevuld.", klant.Klantnummer)));
                        }
                    }
                }
            }

            // Check if ContactPersoon.BSN is unique
            var bsnErrors = from c in DbContext.Relaties.Local.Where(r => r.DefaultContactpersoon != null).Select(r => r.DefaultContactpersoon.Persoon).Where(p => !string.IsNullOrEmpty(p.BSN))
                                 group c by c.BSN.ToLower() into g
                                 where g.Count() > 1
                                 select g;

            if (bsnErrors.Count() > 0)
            {
                foreach (var group in bsnErrors)
                {
                    foreach (var persoon in group)
                    {
                        entityErrors.Add(new EntityError(persoon, string.Format("Contactpersoon - BSN moet uniek zijn. Het BSN {0} is voor meerdere contactpersonen ingevuld.", persoon.BSN)));
                    }
                }
            }

            return entityErrors;
        }

        /// <summary>
        /// Asks the database which of the batch's Zoekcodes, Klantnummers and default-contact BSNs
        /// exist already, then flags every relatie in the context that carries such a value. Values
        /// are compared in lower case on both sides. OnSaving calls this only after GetLocalErrors
        /// found nothing.
        /// </summary>
        private List<EntityError> GetDatabaseErrors()
        {
            if (DbContext.Relaties.Local == null || !DbContext.Relaties.Local.Any())
            {
                return null;
            }

            var entityErrors = new List<EntityError>();

            // Check if Zoekcode exists already
            var sql = "SELECT Zoekcode FROM tblNAW WHERE LOWER(Zoekcode) in ({0})";
            // The {0} in the SQL text is replaced by a parameter list in QueryBestaandeWaarden;
            // the values themselves travel as parameters, not as SQL text.
            foreach (var zoekcode in QueryBestaandeWaarden(sql, DbContext.Relaties.Local.Where(r => !string.IsNullOrEmpty(r.Zoekcode)).Select(r => r.Zoekcode.ToLower())))
            {
                foreach (var relatie in DbContext.Relaties.Local.Where(r => !string.IsNullOrEmpty(r.Zoekcode) && r.Zoekcode.ToLower() == zoekcode.ToLower()))
                {
                    entityErrors.Add(new EntityError(relatie, string.Format("Zoekcode moet uniek zijn. De zoekcode {0} is al in gebruik.", relatie.Zoekcode)));
                }
            }

            // Check if KlantNummer exists already
            if (DbContext.Relaties.Local.Any(r => r.Klant != null))
            {
                sql = "SELECT Klantnr FROM Klanten WHERE LOWER(Klantnr) in ({0})";

                foreach (var klantnummer in QueryBestaandeWaarden(sql, DbContext.Relaties.Local.Where(r => r.Klant != null && !string.IsNullOrEmpty(r.Klant.Klantnummer)).Select(r => r.Klant.Klantnummer.ToLower())))
                {
                    foreach (var relatie in DbContext.Relaties.Local.Where(r => r.Klant != null && !string.IsNullOrEmpty(r.Klant.Klantnummer) && r.Klant.Klantnummer.ToLower() == klantnummer.ToLower()))
                    {
                        entityErrors.Add(new EntityError(relatie, string.Format("Klantnummer moet uniek zijn. Het klantnummer {0} is al in gebruik.", relatie.Klant.Klantnummer)));
                    }
                }
            }

            // Check if Contactpersoon BSN exists already
            var bsnArray = from r in DbContext.Relaties.Local.Where(r => r.DefaultContactpersoon != null && !string.IsNullOrEmpty(r.DefaultContactpersoon.Persoon.BSN)) select r.DefaultContactpersoon.Persoon.BSN.ToLower();

            sql = "SELECT BSN FROM tblPersonen WHERE LOWER(BSN) in ({0})";
            foreach (var bsn in QueryBestaandeWaarden(sql, bsnArray))
            {
                foreach (var relatie in DbContext.Relaties.Local.Where(r => r.DefaultContactpersoon != null && !string.IsNullOrEmpty(r.DefaultContactpersoon.Persoon.BSN) && r.DefaultContactpersoon.Persoon.BSN.ToLower() == bsn.ToLower()))
                {
                    entityErrors.Add(new EntityError(relatie, string.Format("Contactpersoon - BSN moet uniek zijn. Het BSN {0} is al in gebruik.", relatie.DefaultContactpersoon.Persoon.BSN)));
                }
            }

            return entityErrors;
        }

        private IEnumerable<string> QueryBestaandeWaarden(string sqlFormat, IEnumerable<string> waarden)
        {
            var lijst = waarden.ToList();
            for (int start = 0; start < lijst.Count; start += 1000)
            {
                var batch = lijst.Skip(start).Take(1000).Cast<object>().ToArray();
                var parameters = string.Join(",", batch.Select((w, i) => "@p" + i));
                foreach (var waarde in DbContext.Database.SqlQuery<string>(string.Format(sqlFormat, parameters), batch))
                {
                    yield return waarde;
                }
            }
        }

        /// <summary>
        /// Merges two addresses of one relatie when Adres.AreEqual finds them equal: the source's
        /// own Adres leaves the context and its link points at the destination's Adres, so both
        /// types share one record. Returns true only when that merge happens; a missing type, an
        /// already shared Adres or different contents give false.
        /// </summary>
        private bool Ontdubbel(Relatie relatie, AdresType sourceAdresType, AdresType destinationAdresType)
        {
            var source = relatie.RelatieAdressen.SingleOrDefault(ra => ra.AdresType == sourceAdresType);
            var destination = relatie.RelatieAdressen.SingleOrDefault(ra => ra.AdresType == destinationAdresType);

            if (source == null || destination == null || source.Adres == destination.Adres)
            {
                return false;
            }

            if (!Adres.AreEqual(source.Adres, destination.Adres))
            {
                return false;
            }

            DbContext.Adressen.Local.Remove(source.Adres);
            source.Adres = destination.Adres;

            return true;
        }

        #endregion Private helper methods

        #region SaveCommand

        /// <summary>
        /// Returning false stops the save. Local duplicates are reported first, and the database is
        /// only queried when the batch agrees with itself; after that each relatie's addresses are
        /// merged and completed.
        /// </summary>
        protected override bool OnSaving()
        {
            List<EntityError> errors = GetLocalErrors();
            if (errors != null && errors.Any())
            {
                var reportViewModel = new EntityErrorReportViewModel("De importgegevens zijn niet correct", errors);
                WindowService.Current.ShowDialog(reportViewModel);
                return false;
            }

            errors = GetDatabaseErrors();
            if (errors != null && errors.Any())
            {
                var reportViewModel = new EntityErrorReportViewModel("De importgegevens conflicteren met de gegevens in de database", errors);
                WindowService.Current.ShowDialog(reportViewModel);
                return false;
            }

            // Change detection stays off while the loop adds links and is done once by
            // DetectChanges at the end.
            DbContext.Configuration.AutoDetectChangesEnabled = false;

            foreach (Relatie relatie in DbContext.Relaties.Local.ToList())
            {
                // Post merges into Vestiging; Factuur merges into Vestiging when it can, otherwise
                // into Post.
                Ontdubbel(relatie, AdresType.Post, AdresType.Vestiging);
                
                if (!Ontdubbel(relatie, AdresType.Factuur, AdresType.Vestiging))
                {
                    Ontdubbel(relatie, AdresType.Factuur, AdresType.Post);
                }

                // Missing addresses are filled by sharing, not copying: no Post takes the
                // Vestiging Adres, no Factuur takes the Post one. Post is filled before Factuur,
                // which reads Postadres.
                if (relatie.Postadres == null && relatie.Vestigingsadres != null)
                {
                    var relatieAdres = new RelatieAdres { Relatie = relatie, AdresType = AdresType.Post, Adres = relatie.Vestigingsadres };
                    DbContext.RelatieAdressen.Add(relatieAdres);
                }

                if (relatie.Factuuradres == null && relatie.Postadres != null)
                {
                    var relatieAdres = new RelatieAdres { Relatie = relatie, AdresType = AdresType.Factuur, Adres = relatie.Postadres };
                    DbContext.RelatieAdressen.Add(relatieAdres);
                }

                if (relatie.Klant != null)
                {
                    // A non-particulier Klant without a Statutair address gets a copy of the
                    // Vestiging as a separate Adres, unlike the shared Post and Factuur links.
                    if (!relatie.Klant.IsParticulier && relatie.StatutairAdres == null && relatie.Vestigingsadres != null)
                    {
                        var adres = new Adres();
                        Adres.CopyAdres(relatie.Vestigingsadres, adres);
                        var relatieAdres = new RelatieAdres { Relatie = relatie, AdresType = AdresType.Statutair, Adres = adres };
                        DbContext.RelatieAdressen.Add(relatieAdres);
                    }

                    // Voor particulieren nemen we Contactpersoon.Adres = Vestigingsadres
                    if (relatie.Klant.IsParticulier && relatie.DefaultContactpersoon != null && relatie.Vestigingsadres != null)
                    {
                        relatie.DefaultContactpersoon.Persoon.Adres = relatie.Vestigingsadres;
                    }
                }
            }
            DbContext.ChangeTracker.DetectChanges();
            return true;
        }

        protected override void OnSaved()
        {
            ReloadModel();
            WindowService.Current.ShowMessageDialog("De relatie(-s) zijn succesvol toegevoegd.");
        }

        #endregion SaveCommand
    }
}
