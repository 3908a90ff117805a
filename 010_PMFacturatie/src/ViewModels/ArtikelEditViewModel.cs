/*
 * Creates or edits one article in a dialog: its fields, its prices per price period, its settings
 * per VAT type, and its linked sub-work-codes, all tracked in the dialog's DbContext. LoadData
 * builds the two services and loads the price periods, then either adds a new Artikel to the
 * context or loads an existing one by artikelID. Vorige and Volgende step through a given list of
 * article IDs, and pending changes are saved before each step. The price and VAT-type rows sit in
 * observable collections whose item PropertyChanged handlers add entities to the context or remove
 * them, and keep one default price per period. OnSaving blocks the save on conflicting codes, and
 * Cleanup unhooks every handler.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using System.Text;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;
using BRANODEX;
using PM_Facturatie.BusinessLogic;
using System.Collections.ObjectModel;
using PM_Facturatie.MVVM;
using PM_Facturatie.Resources;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// Dialog view model for a single Artikel; the data comes from the inherited DbContext, and
    /// saving goes through SaveModel and the OnSaving override below.
    /// </summary>
    public class ArtikelEditViewModel : DialogViewModel
    {
        #region Constructors

        /// <summary>
        /// Used for a new article: artikelID stays 0, so LoadData takes the CreateArtikel path, and
        /// artikelIDs stays null, which disables both navigation commands.
        /// </summary>
        public ArtikelEditViewModel()
        {
            WindowTitle = "Nieuw artikel";
            InitialWidth = 900;
            InitialHeight = 600;
        }

        /// <summary>
        /// The artikelIDs list gives the order for Vorige/Volgende, which move by position in it
        /// from the current artikelID.
        /// </summary>
        public ArtikelEditViewModel(int artikelID, List<int> artikelIDs)
            : this()
        {
            this.artikelID = artikelID;
            this.artikelIDs = artikelIDs;
            WindowTitle = "Artikel";
        } 

        #endregion

        #region Fields

        /// <summary>
        /// Above 0 means an existing article is loaded; changed by navigation, and set back to
        /// Artikel.ID when saving before navigation fails.
        /// </summary>
        private Int32           artikelID;
        private List<Int32>     artikelIDs;
        private Artikel         artikel;

        /// <summary>
        /// Holds one row per price period, or several for a period with more than one price;
        /// unselected rows are placeholders and are not in the context.
        /// </summary>
        private ObservableCollection<Artikelprijs>  artikelprijzen; 
        /// <summary>
        /// Holds one row per loaded VAT type, selected or not, each carrying the BTW code and
        /// revenue account it inherits.
        /// </summary>
        private ObservableCollection<ArtikelBtwType> artikelBtwTypen;

        /// <summary>
        /// Both services are created in LoadData on the same DbContext and are used only to work
        /// out inherited VAT codes and revenue accounts.
        /// </summary>
        private BtwService     btwService;
        private RekeningService rekeningService;

        /// <summary>
        /// Lookup lists filled once by LoadReadOnlyData for the dialog's selection lists.
        /// </summary>
        private List<Artikeleenheid>    artikeleenheden;
        private List<Werkcodegroep>     werkcodegroepen;
        private List<BtwCode>           btwCodes;
        private List<BtwType>           btwTypen;
        private List<Omzetrekening>     omzetrekeningen;
        #endregion

        #region Properties

        /// <summary>
        /// The setter moves the OnArtikelPropertyChanged subscription from the old article to the
        /// new one, so only the displayed article triggers the recalculation when its group
        /// changes.
        /// </summary>
        public Artikel Artikel
        {
            get 
            { 
                return artikel; 
            }
            set
            {
                if (artikel != null)
                {
                    artikel.PropertyChanged -= OnArtikelPropertyChanged;
                }

                artikel = value;

                if (artikel != null)
                {
                    artikel.PropertyChanged += OnArtikelPropertyChanged;
                }

                RaisePropertyChanged("Artikel");
            }
        }

        /// <summary>
        /// The setter hooks only the items present at assignment; rows added later through Add or
        /// Insert are hooked by hand in CreateArtikelprijs and in the handler.
        /// </summary>
        public ObservableCollection<Artikelprijs> Artikelprijzen
        {
            get { return artikelprijzen; }
            set
            {
                if (artikelprijzen != null)
                {
                    foreach (var artikelprijs in artikelprijzen)
                    {
                        artikelprijs.PropertyChanged -= OnArtikelprijsPropertyChanged;
                    }
                }

                artikelprijzen = value;

                if (artikelprijzen != null)
                {
                    foreach (var artikelprijs in artikelprijzen)
                    {
                        artikelprijs.PropertyChanged += OnArtikelprijsPropertyChanged;
                    }
                }

                RaisePropertyChanged("Artikelprijzen");
            }
        }

        /// <summary>
        /// Same hook pattern as Artikelprijzen: the old items are unhooked, the new items hooked,
        /// and later inserts are hooked by the handler itself.
        /// </summary>
        public ObservableCollection<ArtikelBtwType> ArtikelBtwTypen
        {
            get { return artikelBtwTypen; }
            set
            {
                if (artikelBtwTypen != null)
                {
                    foreach (var artikelBtwType in artikelBtwTypen)
                    {
                        artikelBtwType.PropertyChanged -= OnArtikelBtwTypePropertyChanged;
                    }
                }

                artikelBtwTypen = value;

                if (artikelBtwTypen != null)
                {
                    foreach (var artikelBtwType in artikelBtwTypen)
                    {
                        artikelBtwType.PropertyChanged += OnArtikelBtwTypePropertyChanged;
                    }
                }

                RaisePropertyChanged("ArtikelBtwTypen");
            }
        }

        public List<Artikeleenheid> Artikeleenheden
        {
            get { return artikeleenheden; }
            set
            {
                artikeleenheden = value;
                RaisePropertyChanged("Artikeleenheden");
            }
        }

        public List<Werkcodegroep> Werkcodegroepen
        {
            get { return werkcodegroepen; }
            set
            {
                werkcodegroepen = value;
                RaisePropertyChanged("Werkcodegroepen");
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

        /// <summary>
        /// Navigate to the previous and next article ID in artikelIDs.
        /// </summary>
        public ICommand VorigeCommand { get; private set; }
        public ICommand VolgendeCommand { get; private set; }

        public ICommand CreateArtikelprijsCommand { get; private set; }

        public ICommand CreateWerkcodeCommand { get; private set; }
        public ICommand SelectWerkcodeCommand { get; private set; }
        public ICommand DeleteWerkcodeCommand { get; private set; }

        #endregion

        #region Methods

        protected override void CreateCommands()
        {
            VorigeCommand = new RelayCommand
            (
                (param) =>
                {
                    LoadVorige();
                },
                (param) =>
                {
                    // Disabled when the form is invalid, when no ID list was given, or at the
                    // first ID; e.g. with IDs [5, 8, 12] and article 5 shown, Vorige is disabled.
                    return IsValid && artikelIDs != null && Artikel.ID != artikelIDs.First();
                }
            );

            VolgendeCommand = new RelayCommand
            (
                (param) =>
                {
                    LoadVolgende();
                },
                (param) =>
                {
                    // Mirror of Vorige: with IDs [5, 8, 12] and article 12 shown, Volgende is
                    // disabled.
                    return IsValid && artikelIDs != null && Artikel.ID != artikelIDs.Last();
                }
            );

            CreateArtikelprijsCommand = new RelayCommand
            (
                (param) =>
                {
                    // The parameter is an existing row whose article and price period are copied
                    // into a new extra price row.
                    CreateArtikelprijs(param as Artikelprijs);
                }
            );

            CreateWerkcodeCommand = new RelayCommand
            (
                (param) =>
                {
                    CreateWerkcode();
                }
            );

            SelectWerkcodeCommand = new RelayCommand
            (
                (param) =>
                {
                    SelectWerkcode();
                }
            );

            DeleteWerkcodeCommand = new RelayCommand
            (
                (param) =>
                {
                    // The parameter is the link row to delete, after confirmation.
                    DeleteWerkcode(param as ArtikelWerkcode);
                }
            );
        }

        protected override void LoadReadOnlyData()
        {
            Artikeleenheden     = DbContext.Artikeleenheden.OrderBy(a => a.Naam).ToList();
            Werkcodegroepen     = DbContext.Werkcodegroepen.OrderBy(w => w.Naam).ToList();
            // BTW codes are sorted by type first and by name second, so codes of one type stay
            // together.
            BtwCodes            = DbContext.BtwCodes.OrderBy(b => b.TypeID).ThenBy(b => b.Naam).ToList();
            BtwTypen            = DbContext.BtwTypen.OrderBy(b => b.Naam).ToList();
            Omzetrekeningen     = DbContext.Omzetrekeningen.OrderBy(r => r.ID).ToList();
        }

        protected override void LoadData()
        {
            btwService      = new BtwService(DbContext);
            rekeningService = new RekeningService(DbContext);

            // Loads all price periods into DbContext.Prijsperiodes.Local, which LoadArtikelprijzen
            // reads to offer a placeholder row for each period.
            DbContext.Prijsperiodes.OrderByDescending(p => p.Startdatum).Load();

            if (artikelID > 0)
            {
                EditArtikel();
            }
            else
            {
                CreateArtikel();
            }

            // Runs after the article is set up, so the base logic sees the loaded or newly added
            // article.
            base.LoadData();
        }

        #region Bewerken artikel

        private void CreateArtikel()
        {
            // A new article starts active and in the group with ID 9, or with no group when that
            // ID is not among the loaded groups.
            Artikel = new Artikel { Werkcodegroep = Werkcodegroepen.SingleOrDefault(w => w.ID == 9), IsActief = true };

            // Added to the context right away, so Artikel.IsAdded is true in OnSaving and its code
            // is checked for uniqueness.
            DbContext.Artikelen.Add(Artikel);
         
            LoadArtikelprijzen();
            LoadArtikelBtwTypen();
        }

        private void EditArtikel()
        {
            // Pending changes are saved before the next article is loaded; if saving fails, the
            // current article stays on screen and artikelID is set back to it.
            if (HasChanges())
            {
                if (!SaveModel())
                {
                    artikelID = Artikel.ID;
                    return;
                }
            }

            // Link rows and their work codes are loaded into the context before the article is
            // fetched, so Artikel.ArtikelWerkcodes can be walked in OnSaving and
            // OnArtikelPropertyChanged.
            DbContext.ArtikelWerkcodes.Where(a => a.ArtikelID == artikelID).Include(a => a.Werkcode).Load();
            DbContext.WerkcodeArtikelen.Where(w => w.ArtikelID == artikelID).Include(w => w.Werkcode).Load();

            Artikel = DbContext.Artikelen.FirstOrDefault(a => a.ID == artikelID);

            // Price rows are rebuilt from artikelID, which at this point matches the article just
            // loaded.
            LoadArtikelprijzen();
            LoadArtikelBtwTypen();
        } 

        private void LoadVorige()
        {
            // Takes the ID one position back, e.g. IDs [5, 8, 12] with artikelID 8 gives 5;
            // EditArtikel then saves, and on failure resets artikelID.
            artikelID = artikelIDs[(artikelIDs.IndexOf(artikelID) - 1)];
            EditArtikel();
        }

        private void LoadVolgende()
        {
            // Takes the ID one position forward, e.g. IDs [5, 8, 12] with artikelID 8 gives 12.
            artikelID = artikelIDs[(artikelIDs.IndexOf(artikelID) + 1)];
            EditArtikel();
        }

        #region Artikelprijzen

        private void LoadArtikelprijzen()
        {
            // Haal de prijzen op die op het artikel van toepassing zijn
            var selectedArtikelprijzen = DbContext.Artikelprijzen
                                                  .Where(a => a.ArtikelID == artikelID).ToList();

            // Markeer deze prijzen als geselecteerd
            selectedArtikelprijzen.ForEach(a =>
            {
                // Set before the collection is assigned, so the handler is not yet hooked and
                // these stored rows are not added to the context a second time.
                a.IsSelected = true;
            });

            // Doe hetzelfde voor prijzen die eventueel al toegevoegd zijn in dit scherm
            var addedArtikelprijzen = from p in DbContext.Prijsperiodes.Local
                                      where !selectedArtikelprijzen.Select(a => a.Prijsperiode).Contains(p)
                                      select new Artikelprijs { Artikel = Artikel, Prijsperiode = p, IsSelected = false };

            // The placeholders are new objects, so Union keeps them beside the stored rows; the
            // list is ordered newest period first.
            Artikelprijzen = new ObservableCollection<Artikelprijs>(selectedArtikelprijzen.Union(addedArtikelprijzen)
                                                                                          .OrderByDescending(a => a.Prijsperiode.Startdatum));
        }
       
        private void CreateArtikelprijs(Artikelprijs artikelprijs)
        {
            // Starts unselected and is hooked before it is selected, so setting IsSelected below
            // runs the handler, which adds it to the context.
            var newArtikelprijs = new Artikelprijs { Artikel = artikelprijs.Artikel, Prijsperiode = artikelprijs.Prijsperiode, IsSelected = false };
            newArtikelprijs.PropertyChanged += OnArtikelprijsPropertyChanged;
            Artikelprijzen.Add(newArtikelprijs);
            // It is in the collection before selection, so the handler's default check sees the
            // other rows of the same period.
            newArtikelprijs.IsSelected = true;
        }

        /// <summary>
        /// Keeps the price rows and the context in step: selecting a row adds its entity,
        /// deselecting removes it, and each period keeps exactly one default while it has any
        /// selected row.
        /// </summary>
        private void OnArtikelprijsPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            Artikelprijs artikelprijs = sender as Artikelprijs;

            if (artikelprijs == null)
            {
                return;
            }

            var artikelPrejsperiode = artikelprijs.Prijsperiode;

            switch (e.PropertyName)
            {
                case "IsSelected":
                {
                    if (artikelprijs.IsSelected)
                    {
                        DbContext.Artikelprijzen.Add(artikelprijs);

                        // The first selected price of a period becomes its default; setting
                        // IsDefault re-enters this handler and clears other defaults.
                        if (!Artikelprijzen.Where(a => a.Prijsperiode == artikelPrejsperiode).Any(a => a.IsDefault))
                        {
                            artikelprijs.IsDefault = true;
                        }
                    }
                    else
                    {
                        // The position is kept so a replacement placeholder appears where the
                        // removed row was.
                        int index = Artikelprijzen.IndexOf(artikelprijs);

                        Artikelprijzen.Remove(artikelprijs);

                        if (!Artikelprijzen.Any(a => a.Prijsperiode == artikelPrejsperiode))
                        {
                            // Voeg een nieuwe niet geselecteerde artikelprijs toe voor deze prijsperiode
                            var newArtikelprijs = new Artikelprijs { Artikel = artikelprijs.Artikel, Prijsperiode = artikelprijs.Prijsperiode, IsSelected = false };
                            newArtikelprijs.PropertyChanged += OnArtikelprijsPropertyChanged;
                            Artikelprijzen.Insert(index, newArtikelprijs);
                        }

                        // The removed row is unhooked before it leaves the context, so no later
                        // change on it reaches this handler.
                        artikelprijs.PropertyChanged -= OnArtikelprijsPropertyChanged;

                        DbContext.Artikelprijzen.Remove(artikelprijs);

                        // Evaluated lazily after the removal; e.g. if the default of two prices in
                        // a period was removed, the one left becomes default.
                        var artikelprijzenVoorPrijsperiode = Artikelprijzen.Where(a => a.Prijsperiode == artikelPrejsperiode);

                        if (artikelprijzenVoorPrijsperiode.Count() > 0 && !artikelprijzenVoorPrijsperiode.Any(a => a.IsDefault))
                        {
                            // Markeer eerste artikelprijs uit de lijst als standaardprijs
                            artikelprijzenVoorPrijsperiode.First().IsDefault = true;
                        }
                    } 
                    break;
                }
                case "IsDefault":
                {
                    if (artikelprijs.IsDefault)
                    {
                        // Copied with ToList because each assignment re-enters this handler with
                        // IsDefault false, which does nothing.
                        Artikelprijzen.Where(a => a.Prijsperiode == artikelPrejsperiode && a != artikelprijs).ToList().ForEach(a => a.IsDefault = false);
                    }
                    break;
                }
            }
        }

        #endregion

        #region Artikel BTW-types

        /// <summary>
        /// Same build as the price rows, but keyed on Artikel.ID and on the VAT types already
        /// loaded by LoadReadOnlyData.
        /// </summary>
        private void LoadArtikelBtwTypen()
        {
            // Haal de BTW-types op die op het artikel van toepassing zijn
            var selectedArtikelBtwTypen = DbContext.ArtikelBtwTypen.Where(a => a.ArtikelID == Artikel.ID).ToList();

            // Markeer deze BTW-types als geselecteerd
            selectedArtikelBtwTypen.ForEach(a =>
            {
                // Like the prices, marked before the collection is assigned, so the handler does
                // not re-add them to the context.
                a.IsSelected = true;
            });

            // Doe hetzelfde voor BTW-types die eventueel al toegevoegd zijn in dit scherm
            var addedArtikelBtwTypen = from b in DbContext.BtwTypen.Local
                                      where !selectedArtikelBtwTypen.Select(a => a.BtwType).Contains(b)
                                      select new ArtikelBtwType { Artikel = Artikel, BtwType = b, IsSelected = false };

            ArtikelBtwTypen = new ObservableCollection<ArtikelBtwType>(selectedArtikelBtwTypen.Union(addedArtikelBtwTypen).OrderBy(a => a.BtwType));

            // Each row gets its inherited code and accounts computed once after the collection is
            // built.
            ArtikelBtwTypen.ToList().ForEach(a => LoadInheritedBtwCodeAndOmzetrekening(a));
        }

        /// <summary>
        /// Fills the row's inherited BTW code from the group and type, the inherited revenue
        /// account from type, group and that code, and an overriding account only for a selected
        /// row with its own code.
        /// </summary>
        private void LoadInheritedBtwCodeAndOmzetrekening(ArtikelBtwType artikelBtwType)
        {
            if (Artikel.Werkcodegroep != null)
            {
                // The group's VAT-type collection is loaded only once, before the BTW service
                // reads it; with no group, null is passed on to the services.
                if (!DbContext.Entry(Artikel.Werkcodegroep).Collection(w => w.WerkcodegroepBtwTypen).IsLoaded)
                {
                    DbContext.Entry(Artikel.Werkcodegroep).Collection(w => w.WerkcodegroepBtwTypen).Load();
                }
            }

            artikelBtwType.InheritedBtwCode = btwService.GetBtwCode(Artikel.Werkcodegroep, artikelBtwType.BtwType);
            artikelBtwType.InheritedOmzetrekening = rekeningService.GetOmzetrekening(artikelBtwType.BtwType, Artikel.Werkcodegroep, artikelBtwType.InheritedBtwCode);
            // Unselected rows, or rows without their own code, get no overriding account.
            artikelBtwType.AfwijkendeInheritedOmzetrekening = artikelBtwType.IsSelected && artikelBtwType.BtwCode != null
                ? rekeningService.GetOmzetrekening(artikelBtwType.BtwCode)
                : null;
        }

        private void OnArtikelBtwTypePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            ArtikelBtwType artikelBtwType = sender as ArtikelBtwType;

            if (artikelBtwType == null)
            {
                return;
            }

            switch (e.PropertyName)
            {
                case "IsSelected":
                {
                    if (artikelBtwType.IsSelected)
                    {
                        // On selection, the type's own code is copied onto the row only when that
                        // code's TypeIdentifier is BTaarVoorwaarden.
                        if (artikelBtwType.BtwType.BtwCode.TypeIdentifier == BtwCodeTypeIdentifier.BTaarVoorwaarden)
                        {
                            artikelBtwType.BtwCode = artikelBtwType.BtwType.BtwCode;
                        }
                        
                        DbContext.ArtikelBtwTypen.Add(artikelBtwType);

                        // Re-enters this handler through the BtwCode case, so the inherited values
                        // are recomputed now that the row counts as selected.
                        artikelBtwType.RaisePropertyChanged("BtwCode");
                    }
                    else
                    {
                        // Unlike prices, a VAT type always keeps exactly one row, so a deselected
                        // row is always swapped for a fresh placeholder at the same index.
                        int index = ArtikelBtwTypen.IndexOf(artikelBtwType);

                        ArtikelBtwTypen.Remove(artikelBtwType);

                        var newArtikelBtwType = new ArtikelBtwType { Artikel = artikelBtwType.Artikel, BtwType = artikelBtwType.BtwType, IsSelected = false };

                        // Inherited values are filled before the placeholder is hooked and shown.
                        LoadInheritedBtwCodeAndOmzetrekening(newArtikelBtwType);

                        newArtikelBtwType.PropertyChanged += OnArtikelBtwTypePropertyChanged;
                      
                        ArtikelBtwTypen.Insert(index, newArtikelBtwType);

                        artikelBtwType.PropertyChanged -= OnArtikelBtwTypePropertyChanged;

                        DbContext.ArtikelBtwTypen.Remove(artikelBtwType);
                    }  
                    break;
                }
                case "BtwCode":
                {
                    // A changed own code alters the overriding revenue account, so the row is
                    // recomputed.
                    LoadInheritedBtwCodeAndOmzetrekening(artikelBtwType);
                    break;
                }
            }
        }

        #endregion

        #region Werkcodes

        private void CreateWerkcode()
        {
            // Makes a new active sub-work-code in the article's current group and links it to the
            // article; OnSaving later rejects it if its ID is already stored.
            ArtikelWerkcode artikelWerkcode = new ArtikelWerkcode
            {
                Artikel = Artikel,
                Werkcode = new Werkcode { IsSub = true, Werkcodegroep = Artikel.Werkcodegroep, IsActief = true }
            };

            // The flag is true only around this Add call, so it applies to this one link.
            SelectAddedEntitiesInList = true;

            DbContext.ArtikelWerkcodes.Add(artikelWerkcode);

            SelectAddedEntitiesInList = false;
        }

        private void SelectWerkcode()
        {
            // The selection dialog needs a group ID, so without a group nothing happens.
            if (Artikel.Werkcodegroep == null)
            {
                return;
            }

            SubwerkcodeSelectViewModel dialogViewModel = new SubwerkcodeSelectViewModel(Artikel.Werkcodegroep.ID);

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as SubwerkcodeSelectViewModel;

                // The chosen work code is looked up again by ID in this dialog's DbContext, so the
                // new link refers to an entity tracked here.
                var artikelWerkcode = new ArtikelWerkcode { Artikel = Artikel, Werkcode = DbContext.Werkcodes.SingleOrDefault(w => w.ID == dialogViewModel.CurrentWerkcode.ID) };

                SelectAddedEntitiesInList = true;

                DbContext.ArtikelWerkcodes.Add(artikelWerkcode);

                SelectAddedEntitiesInList = false;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void DeleteWerkcode(ArtikelWerkcode artikelWerkcode)
        {
            // A dialog result of null counts as not confirmed.
            if (!WindowService.Current.ShowConfirmationDialog(String.Format(Teksten.DeleteConfirmation, artikelWerkcode.Werkcode)).GetValueOrDefault())
            {
                return;
            }

            var werkcode = artikelWerkcode.Werkcode;

            DbContext.ArtikelWerkcodes.Remove(artikelWerkcode);

            // The work code itself is removed only when it was created in this dialog; existing
            // work codes stay and only the link goes.
            if (werkcode.IsAdded)
            {
                DbContext.Werkcodes.Remove(werkcode);
            }
        }

        #endregion

        /// <summary>
        /// When the article's group changes, every VAT row is recomputed and every linked work code
        /// is moved to the new group; OnSaving then checks that move against other articles.
        /// </summary>
        private void OnArtikelPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case "Werkcodegroep":
                {
                    ArtikelBtwTypen.ToList().ForEach(a => LoadInheritedBtwCodeAndOmzetrekening(a));

                    Artikel.ArtikelWerkcodes.Select(a => a.Werkcode).ToList().ForEach(w => w.Werkcodegroep = Artikel.Werkcodegroep);

                    break;
                }
            }
        }

        #endregion

        protected override bool CanConfirm()
        {
            // Confirm is enabled only for a loaded, changed and valid article.
            return Artikel != null && HasChanges() && IsValid;
        }

        protected override void Confirm()
        {
            // The dialog stays open when saving fails, so the user can correct the reported
            // conflict.
            if (!SaveModel())
            {
                return;
            }

            base.Confirm();
        }

        /// <summary>
        /// Returning false stops the save and shows the reason; three checks run in order and the
        /// first failure wins.
        /// </summary>
        protected override bool OnSaving()
        {
            // Controleer of de code nog niet in gebruik is
            if (Artikel.IsAdded || DbContext.Entry(Artikel).Property(a => a.Code).IsModified)
            {
                // Runs only for a new article or a changed code, and compares against every other
                // stored article.
                if (DbContext.Artikelen.Any(a => a.ID != Artikel.ID && a.Code == Artikel.Code))
                {
                    string message = "Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe opgegeven code {0} is al in gebruik.";

                    WindowService.Current.ShowMessageDialog(String.Format(message, Artikel.Code));

                    return false;
                }
            }
         
            // Controleer of een toegevoegde subwerkcode nog niet in gebruik is
            var addedSubwerkcodeIDs = Artikel.ArtikelWerkcodes.Select(a => a.Werkcode).Where(w => w.IsAdded).Select(w => w.ID).ToArray();

            // Newly created sub-work-codes whose IDs already exist in the database.
            var usedSubwerkcodeIDs = DbContext.Werkcodes.Where(w => addedSubwerkcodeIDs.Contains(w.ID)).Select(w => w.ID).ToArray();

            if (usedSubwerkcodeIDs.Any())
            {
                // Lists one ID per line, e.g. IDs 101 and 102 give the lines "- 101" and "- 102".
                string message = string.Format("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe code van de toegevoegde subwerkcode is al in gebruik: \r\n{0}", "- "  + string.Join(Environment.NewLine + "- ", usedSubwerkcodeIDs));

                WindowService.Current.ShowMessageDialog(message);

                return false;
            }
          
            // Controleer of een subwerkcode nog niet in gebruik is voor een artikel uit een andere groep
            var subwerkcodeIDs = Artikel.ArtikelWerkcodes.Where(a => !a.IsAdded).Select(a => a.WerkcodeID).ToArray();

            // Finds stored links to the same work codes from other articles; the group comparison
            // runs in memory after Include, then the results are grouped per work code and sorted
            // by ID.
            var artikelWerkcodes = DbContext.ArtikelWerkcodes.Where(a => subwerkcodeIDs.Contains(a.WerkcodeID) && a.ArtikelID != Artikel.ID).Include(a => a.Artikel).ToList()
                                    .Where(a => a.Artikel.WerkcodegroepID != Artikel.WerkcodegroepID)
                                    .GroupBy(a => a.Werkcode).OrderBy(a => a.Key.ID).ToList();

            if (artikelWerkcodes.Any())
            {
                StringBuilder message = new StringBuilder("Uw wijzigingen kunnen niet opgeslagen worden. \r\nDe groep kan niet gewijzigd worden.");

                message.AppendLine();

                foreach (var artikelWerkcode in artikelWerkcodes)
                {
                    message.AppendLine();

                    // For each work code, names the other articles that use it, sorted by their
                    // code.
                    string werkcodeGebruikt = String.Format("Subwerkcode {0} is ook een onderdeel van artikel {1}. ", artikelWerkcode.Key.ID, String.Join(", ", artikelWerkcode.OrderBy(a => a.Artikel.Code).Select(a => a.Artikel.Code)));

                    message.AppendLine(werkcodeGebruikt);
                }

                WindowService.Current.ShowMessageDialog(message.ToString());

                return false;
            }
            
            return true;
        }

        /// <summary>
        /// Unhooks every handler from the article and its rows, iterating over copies, before the
        /// base cleanup.
        /// </summary>
        public override void Cleanup()
        {
            if (Artikel != null)
            {
                Artikel.PropertyChanged -= OnArtikelPropertyChanged;
            }

            if (Artikelprijzen != null)
            {
                Artikelprijzen.ToList().ForEach(a => a.PropertyChanged -= OnArtikelprijsPropertyChanged);
            }

            if (ArtikelBtwTypen != null)
            {
                ArtikelBtwTypen.ToList().ForEach(a => a.PropertyChanged -= OnArtikelBtwTypePropertyChanged);
            }

            base.Cleanup();
        }

        #endregion
    }
}
