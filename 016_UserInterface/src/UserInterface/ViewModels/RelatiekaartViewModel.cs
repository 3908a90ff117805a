/*
 * Drives a relation card window: it loads one relation with its contacts, addresses, free-field
 * values and, for clients, the linked client entities, then hands that relation to the child view
 * models for messages, incoming and outgoing mail, documents, invoices, charts and work. LoadData
 * picks the starting relation and LoadRelatie does the loading. LoadRelatie also computes the
 * previous and next relation from an ID list filtered by relation type and active status, ordered
 * by Zoekcode then ID. Selecting through search, history or the client group first clears
 * RelatieType, so LoadRelatie derives type and status from the chosen relation. The current
 * relation, the relation history and the selected menu index are shared through ApplicationState
 * and UserSettingsService.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class RelatiekaartViewModel : WindowViewModel
    {
        /// <summary>
        /// Restored from user settings in the constructor by writing the field directly, so that
        /// first value is not saved back.
        /// </summary>
        private int            selectedMenuIndex;
        /// <summary>
        /// Null means the type is not known yet; LoadRelatie then derives it, together with
        /// isActief, from the loaded relation.
        /// </summary>
        private RelatieType?   relatieType;
        private Relatie        vorigeRelatie;
        private Relatie        volgendeRelatie;
        private Relatie        relatie;
        private List<Relatie>  groepsklanten;
        private bool           isOpmerkingenOpen;
        /// <summary>
        /// Active-status filter passed to CreateRelatieTypeFilter and to the basic-data screen; it
        /// is overwritten whenever the type is derived.
        /// </summary>
        private bool?          isActief = true;

        private BerichtenViewModel           berichtenViewModel;
        private PostInViewModel              postInViewModel;
        private PostUitViewModel             postUitViewModel;
        private DocumentenViewModel          documentenViewModel;
        private FacturenViewModel            facturenViewModel;
        private GrafiekenViewModel           grafiekenViewModel;
        private WerkzaamhedenViewModel       werkzaamhedenViewModel;

        #region Properties

        public int SelectedMenuIndex
        {
            get
            {
                return selectedMenuIndex;
            }

            // Every change is persisted immediately, so the next card window opens on the same
            // menu tab.
            set
            {
                selectedMenuIndex = value;
                UserSettingsService.Current.SaveSelectedMenuIndex(value);
                RaisePropertyChanged("SelectedMenuIndex");
            }
        }

        public RelatieType? RelatieType
        {
            get
            {
                return relatieType;
            }

            // The window title follows the type; null or any unlisted type gives an empty title.
            // The constructor writes the field directly, so the title is only computed when this
            // property is assigned.
            set
            {
                relatieType = value;

                switch (relatieType)
                {
                    case BRANODEX.Domain.RelatieType.Klant:            WindowTitle = "Klantkaart";                    break; 
                    case BRANODEX.Domain.RelatieType.Prospect:         WindowTitle = "Prospectkaart";                 break;
                    case BRANODEX.Domain.RelatieType.Leverancier:      WindowTitle = "Leverancierkaart";              break;
                    case BRANODEX.Domain.RelatieType.Adviseur:         WindowTitle = "Adviseurkaart";                 break;
                    case BRANODEX.Domain.RelatieType.OverigeRelatie:   WindowTitle = "Kaart overige relatie";         break;
                    case BRANODEX.Domain.RelatieType.Kvk:              WindowTitle = "Kamer van Koophandel kaart";    break;
                    case BRANODEX.Domain.RelatieType.Belastingdienst:  WindowTitle = "Belastingdienstkaart";          break;
                    case BRANODEX.Domain.RelatieType.Uwv:              WindowTitle = "UWV-kaart";                     break;
                    default:                                     WindowTitle = "";                              break;
                }

                RaisePropertyChanged("RelatieType");
            }
        }

        public Relatie VorigeRelatie
        {
            get
            {
                return vorigeRelatie;
            }

            set
            {
                vorigeRelatie = value;
                RaisePropertyChanged("VorigeRelatie");
            }
        }

        public Relatie VolgendeRelatie
        {
            get
            {
                return volgendeRelatie;
            }

            set
            {
                volgendeRelatie = value;
                RaisePropertyChanged("VolgendeRelatie");
            }
        }

        public Relatie Relatie
        {
            get
            {
                return relatie;
            }

            set
            {
                relatie = value;
                RaisePropertyChanged("Relatie");
            }
        }

        public List<Relatie> Groepsklanten
        {
            get
            {
                return groepsklanten;
            }

            set
            {
                groepsklanten = value;
                RaisePropertyChanged("Groepsklanten");
            }
        }

        public bool IsOpmerkingenOpen
        {
            get
            {
                return isOpmerkingenOpen;
            }

            // Only a real change does anything. Opening the remarks does nothing except notify;
            // closing them validates and then saves or rolls back.
            set
            {
                if (isOpmerkingenOpen == value) return;

                isOpmerkingenOpen = value;

                if (!isOpmerkingenOpen)
                {
                    // The indexer returns the validation message for the Opmerkingen column; an
                    // empty or null message means the remark is valid.
                    var errors = Relatie["Opmerkingen"];

                    if (string.IsNullOrEmpty(errors))
                    {
                        // The save goes through the shared DbContext, so any other pending changes
                        // in that context are written as well.
                        DbContext.Save();
                    }
                    else
                    {
                        // undo
                        DbContext.Entry(Relatie).Reload();
                        // The reload above restores the whole Relatie entity from the database,
                        // discarding every unsaved edit on it and not only the remark, before the
                        // errors are shown.
                        WindowService.Current.ShowValidationErrorDialog(errors);
                    }
                }

                RaisePropertyChanged("IsOpmerkingenOpen");
            }
        }

        public BerichtenViewModel BerichtenViewModel
        {
            get
            {
                return berichtenViewModel;
            }

            set
            {
                berichtenViewModel = value;
                RaisePropertyChanged("BerichtenViewModel");
            }
        }

        public PostInViewModel PostInViewModel
        {
            get
            {
                return postInViewModel;
            }

            set
            {
                postInViewModel = value;
                RaisePropertyChanged("PostInViewModel");
            }
        }

        public PostUitViewModel PostUitViewModel
        {
            get
            {
                return postUitViewModel;
            }

            set
            {
                postUitViewModel = value;
                RaisePropertyChanged("PostUitViewModel");
            }
        }

        public DocumentenViewModel DocumentenViewModel
        {
            get
            {
                return documentenViewModel;
            }

            set
            {
                documentenViewModel = value;
                RaisePropertyChanged("DocumentenViewModel");
            }
        }

        public FacturenViewModel FacturenViewModel
        {
            get
            {
                return facturenViewModel;
            }

            set
            {
                facturenViewModel = value;
                RaisePropertyChanged("FacturenViewModel");
            }
        }

        public GrafiekenViewModel GrafiekenViewModel
        {
            get
            {
                return grafiekenViewModel;
            }

            set
            {
                grafiekenViewModel = value;
                RaisePropertyChanged("GrafiekenViewModel");
            }
        }

        public WerkzaamhedenViewModel WerkzaamhedenViewModel
        {
            get
            {
                return werkzaamhedenViewModel;
            }

            set
            {
                werkzaamhedenViewModel = value;
                RaisePropertyChanged("WerkzaamhedenViewModel");
            }
        }

        /// <summary>
        /// The five Omschrijving properties only pass through the configurable role labels from
        /// LabelService, so the view can show the site's own names for these roles.
        /// </summary>
        public string OmschrijvingAccountant
        {
            get
            {
                return LabelService.Current.OmschrijvingAccountant;
            }
        }

        public string OmschrijvingClientbegeleider
        {
            get
            {
                return LabelService.Current.OmschrijvingClientbegeleider;
            }
        }

        public string OmschrijvingDeclarant
        {
            get
            {
                return LabelService.Current.OmschrijvingDeclarant;
            }
        }

        public string OmschrijvingFiscaalAdviseur
        {
            get
            {
                return LabelService.Current.OmschrijvingFiscaalAdviseur;
            }
        }

        public string OmschrijvingKwaliteitsbeoordelaar
        {
            get
            {
                return LabelService.Current.OmschrijvingKwaliteitsbeoordelaar;
            }
        }

        /// <summary>
        /// Shown only for private-person clients. The Prospect type always hides it, and a relation
        /// without a Klant hides it. For example, a Klant-type relation with IsParticulier true
        /// returns true.
        /// </summary>
        public bool IsBsnVisible
        {
            get
            {
                if (RelatieType == BRANODEX.Domain.RelatieType.Prospect) return false;

                if (Relatie == null || Relatie.Klant == null) return false;

                if (Relatie.Klant.IsParticulier) return true;

                return false;
            }
        }

        /// <summary>
        /// The mirror of IsBsnVisible: it is shown only on a Klant-type card whose client is not a
        /// private person.
        /// </summary>
        public bool IsRechtsvormVisible
        {
            get
            {
                if (RelatieType != BRANODEX.Domain.RelatieType.Klant) return false;

                if (Relatie == null || Relatie.Klant == null) return false;

                if (!Relatie.Klant.IsParticulier) return true;

                return false;
            }
        }

        // Commands
        //
        public ICommand BasisgegevensCommand { get; private set; }
        public ICommand KlantgroepCommand { get; private set; }
        public ICommand VorigeRelatieCommand { get; private set; }
        public ICommand VolgendeRelatieCommand { get; private set; }
        public ICommand EditOpmerkingenCommand { get; private set; }
        public ICommand CopyPostalAddressCommand { get; private set; }
        public ICommand StartPmCrmAccountCommand { get; private set; }
        public ICommand StartPmCrmContactCommand { get; private set; }

        #endregion Properties

        #region ViewModel Constructor

        /// <summary>
        /// A null relatieType makes the first LoadRelatie derive type and status from the starting
        /// relation. A given type keeps navigation within that type's list.
        /// </summary>
        public RelatiekaartViewModel(RelatieType? relatieType, bool? isActief)
        {
            helpFile = "pm-record/relatiekaart.html";

            IsReadOnly = true; // set before setting the relatieType (through loading the menu)

            this.relatieType = relatieType;
            this.isActief = isActief;

            // Entity validation is switched off for this window; remark validation is done by hand
            // in IsOpmerkingenOpen.
            isEntityValidationEnabled = false;

            // New instances
            //
            BerichtenViewModel      = new BerichtenViewModel(this) { IsRelatieEnabled = false };
            // Each child view model is built with this window as its owner. Most get their
            // relation or ten-behoeve-van selector disabled, because this card sets the relation
            // for them in LoadRelatie.
            PostInViewModel         = new PostInViewModel(this) { IsTenBehoeveVanEnabled = false };
            PostUitViewModel        = new PostUitViewModel(this) { IsTenBehoeveVanEnabled = false };
            DocumentenViewModel     = new DocumentenViewModel(this) { IsRelatieEnabled = false };
            FacturenViewModel       = new FacturenViewModel(this) { IsRelatieEnabled = false };
            GrafiekenViewModel      = new GrafiekenViewModel(this) { IsRelatieEnabled = false };
            WerkzaamhedenViewModel  = new WerkzaamhedenViewModel(this);

            // The saved tab index goes into the field and not through the setter, which avoids
            // saving it again and raising a change notification during construction.
            selectedMenuIndex = UserSettingsService.Current.GetSelectedMenuIndex();
        }

        #endregion ViewModel Constructor

        #region Base Methods

        protected override void CreateCommands()
        {
            base.CreateCommands();

            // The command executes only when the current user is authorised for the basic-data
            // object.
            BasisgegevensCommand = new RelayCommand(param =>
            {
                NavigateBasisgegevens();
            },
            param => AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Basisgegevens));

            // The command is enabled only when LoadRelatie found other clients in the same client
            // group.
            KlantgroepCommand = new RelayCommand(param =>
            {
                SelectGroepsklant();
            },
            param => Groepsklanten != null && Groepsklanten.Any());

            // Previous and next do not add to the history, and they keep RelatieType, so stepping
            // stays inside the same filtered and ordered list.
            VorigeRelatieCommand = new RelayCommand(param =>
            {
                LoadRelatie(VorigeRelatie, saveInHistory: false);
            },
            param => VorigeRelatie != null);

            VolgendeRelatieCommand = new RelayCommand(param =>
            {
                LoadRelatie(VolgendeRelatie, saveInHistory: false);
            },
            param => VolgendeRelatie != null);

            // This only opens the remarks panel; the save or rollback happens when the view sets
            // IsOpmerkingenOpen back to false.
            EditOpmerkingenCommand = new RelayCommand(param =>
            {
                IsOpmerkingenOpen = true;
            });

            CopyPostalAddressCommand = new RelayCommand(param =>
            {
                VulKlembord();
            });

            StartPmCrmAccountCommand = new RelayCommand(param =>
            {
                DisplayAccount(Relatie);
            });

            // The command parameter is expected to be a contact person; any other parameter
            // arrives as null.
            StartPmCrmContactCommand = new RelayCommand(param =>
            {
                StartPmCrm(param as RelatieContactpersoon);
            });

        }

        /// <summary>
        /// The toolbar order here is the display order. The active-users item is added only for
        /// administrators.
        /// </summary>
        protected override void LoadToolBarMenuItems()
        {
            var toolBarMenuItems = new List<ToolBarMenuItem>();

            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = SelectRelatiekaartRelatieCommand, ToolTip = "Relatie zoeken", Image = "pack://application:,,,/PM.Images;component/Light/Search16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = RelatieHistorieCommand, ToolTip = "Laatst geraadpleegde relaties", Image = "pack://application:,,,/PM.Images;component/Light/Recent16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = KlantgroepCommand, ToolTip = "Klanten binnen dezelfde groep", Image = "pack://application:,,,/PM.Images;component/Light/ClientGroup16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = VorigeRelatieCommand, ToolTip = "Vorige relatie", Image = "pack://application:,,,/PM.Images;component/Light/Previous16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = VolgendeRelatieCommand, ToolTip = "Volgende relatie", Image = "pack://application:,,,/PM.Images;component/Light/Next16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = BasisgegevensCommand, ToolTip = "Basisgegevens van deze relatie", Image = "pack://application:,,,/PM.Images;component/Light/EditOpen16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = RefreshCommand, ToolTip = "Scherm verversen", Image = "pack://application:,,,/PM.Images;component/Light/Refresh16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = EditWachtwoordCommand, ToolTip = "Wachtwoord wijzigen", Image = "pack://application:,,,/PM.Images;component/Light/PasswordEdit16.png" });
            if (AuthenticationService.IsAdministrator(ApplicationState.Current.Gebruiker)) toolBarMenuItems.Add(new ToolBarMenuItem() { Command = ActieveGebruikersCommand, ToolTip = "Beheer van actieve gebruikers", Image = "pack://application:,,,/PM.Images;component/Light/Users16.png" });
            toolBarMenuItems.Add(new ToolBarMenuItem() { Command = LogoutPmOnlineCommand, ToolTip = "Uitloggen bij PM Online (gerelateerd aan de synchronisatie vanuit PM-Record)", Image = "pack://application:,,,/PM.Images;component/Light/Logout16.png" });

            ToolBarMenuItems = toolBarMenuItems;
        }

        /// <summary>
        /// The starting relation is the one remembered in application state. When there is none, it
        /// is the first non-expired client in the same Zoekcode-then-ID order used for previous and
        /// next.
        /// </summary>
        protected override void LoadData()
        {
            // Instellen beginrelatie vanuit historie als program op kaartscherm is geopend of indien geen historie beschikbaar is eerste klant

            var relatie = ApplicationState.Current.Relatie;

            if (relatie == null)
            {
                relatie = DbContext.Relaties
                                   .Where(r => r.Klant != null && !r.Klant.IsVervallen)
                                   .OrderBy(r => r.Zoekcode)
                                   .ThenBy(r => r.ID)
                                   .FirstOrDefault();
            }

            // A database without any such client leaves the card empty, because LoadRelatie
            // returns immediately on null.
            LoadRelatie(relatie, true);

            base.LoadData();
        }

        /// <summary>
        /// Every related set is loaded into the context before and after Relatie is fetched, so
        /// that navigation properties are fixed up in memory and the bindings can read them without
        /// extra queries. The relation is queried again by ID so this context's tracked copy is
        /// used whatever instance was passed in.
        /// </summary>
        private void LoadRelatie(Relatie relatie, bool saveInHistory)
        {
            if (relatie == null) return;

            // Ophalen relaties zodat hierna in het geheugen gewerkt kan worden
            //
            DbContext.RelatieContactpersonen.Where(rc => (rc.RelatieID == relatie.ID) && !rc.IsVervallen)
                                            .Include(rc => rc.Persoon)
                                            .OrderByDescending(rc => rc.IsDefault)
                                            .ThenBy(rc => rc.Persoon.Achternaam)
                                            .Load();

            // Laden adressen + land
            DbContext.RelatieAdressen.Where(ra => ra.RelatieID == relatie.ID)
                                     .Include(ra => ra.Adres.Land)
                                     .Load();

            // Ophalen relatie
            Relatie = DbContext.Relaties.Where(r => r.ID == relatie.ID)
                                        .Include(r => r.Klant)
                                        .Include(r => r.Leverancier)
                                        .Include(r => r.Adviseur)
                                        .Include(r => r.Kvk)
                                        .Include(r => r.Belastingdienst)
                                        .Include(r => r.Uwv)
                                        .SingleOrDefault();

            // Ophalen definities vrije velden
            DbContext.RelatieVrijeVelden.Load();

            // Ophalen waardes vrije velden
            DbContext.RelatieVrijeVeldWaarden.Where(v => v.RelatieID == relatie.ID)
                                             .Load();

            // The free-field values were loaded after Relatie was assigned, so bindings on
            // VrijeVeldWaarden are told to read them again.
            Relatie.RaisePropertyChanged("VrijeVeldWaarden");

            // These four child view models follow every relation type. Invoices, charts and work
            // are assigned further down, and only when the relation is a client.
            BerichtenViewModel.Relatie      = Relatie;
            PostInViewModel.TenBehoeveVan   = Relatie;
            PostUitViewModel.TenBehoeveVan  = Relatie;
            DocumentenViewModel.Relatie     = Relatie;

            // Aanvullende gegevens

            Groepsklanten = null;

            // Groepsklanten was just reset to null, so a non-client, or a client without a group,
            // leaves KlantgroepCommand disabled.
            if (Relatie.Klant != null)
            {
                DbContext.Entry(Relatie).Reference(r => r.Entiteit).Load();

                // Laden entiteiten  
                DbContext.Entry(Relatie.Klant).Reference(k => k.Klantgroep).Load();
                DbContext.Entry(Relatie.Klant).Reference(k => k.Rechtsvorm).Load();
                // The invoice relation is loaded with its addresses and their countries, so its
                // address can be shown without lazy loading.
                DbContext.Entry(Relatie.Klant).Reference(k => k.FactuurRelatie).Query().Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land)).Load();
                DbContext.Entry(Relatie.Klant).Reference(k => k.Clientbegeleider).Load();
                DbContext.Entry(Relatie.Klant).Reference(k => k.Accountant).Load();
                DbContext.Entry(Relatie.Klant).Reference(k => k.FiscaalAdviseur).Load();
                DbContext.Entry(Relatie.Klant).Reference(k => k.Declarant).Load();

                FacturenViewModel.Relatie      = Relatie;
                GrafiekenViewModel.Relatie     = Relatie;
                WerkzaamhedenViewModel.Relatie = Relatie;

                if (Relatie.Klant.Klantgroep != null)
                {
                    // Other clients of the same group, excluding this relation, sorted by name.
                    // For example, a group of A, B and C opened on B gives [A, C].
                    Groepsklanten = DbContext.Relaties.Where(r => (r.ID != Relatie.ID) && (r.Klant.KlantgroepID == Relatie.Klant.Klantgroep.ID))
                                                      .Include(r => r.Klant)
                                                      .OrderBy(r => r.Naam)
                                                      .ToList();
                }
            }

            // Enable triggers
            RaisePropertyChanged("IsBsnVisible");
            RaisePropertyChanged("IsRechtsvormVisible");

            WindowSubTitle = Relatie.ToString();
            WindowSubSubTitle = Relatie.RelatieTypeInformatie;

            // Remembered globally and in user settings, so LoadData on the next start reopens this
            // relation.
            ApplicationState.Current.Relatie = Relatie;
            UserSettingsService.Current.SaveRelatieID(Relatie.ID);

            // An existing entry with the same ID is removed and the relation is put at the front,
            // so it appears only once and most recent first. For example, [A, B, C] after loading
            // B becomes [B, A, C]. Only the first 15 IDs are persisted.
            if (saveInHistory)
            {
                // Toevoegen relatie aan historie

                ApplicationState.Current.RelatiesHistorie.Remove(ApplicationState.Current.RelatiesHistorie.FirstOrDefault(r => r.ID == Relatie.ID));
                ApplicationState.Current.RelatiesHistorie.Insert(0, Relatie);
                UserSettingsService.Current.SaveRelatieIDsHistorie(ApplicationState.Current.RelatiesHistorie.Take(15));
            }

            // Set vorige/volgende relatie buttons

            if (!RelatieType.HasValue)
            {
                // Searching, history and group selection clear RelatieType beforehand, so they
                // always arrive here and take the type and active status of the chosen relation.
                RelatieService.GetRelatieTypeAndStatus(Relatie, out RelatieType relatieType, out bool status);

                RelatieType = relatieType;
                isActief    = status;
            }

            // The same relation filter and order define the neighbours. The repeated ThenBy on ID
            // leaves the order unchanged.
            var relatieIDs = DbContext.Relaties.Where(RelatieService.CreateRelatieTypeFilter(RelatieType.Value, isActief))
                                               .OrderBy(r => r.Zoekcode)
                                               .ThenBy(r => r.ID)
                                               .ThenBy(r => r.ID)
                                               .Select(r => r.ID)
                                               .ToList();

            // For example, IDs [5, 9, 12] with current 9 give index 1, so the previous is 5 and
            // the next is 12. A current ID missing from the list gives -1: there is no previous,
            // and the next is the first ID in the list.
            var index = relatieIDs.IndexOf(Relatie.ID);
            // Index 0 means the current relation is the first in the list, so it has no previous.
            var ID    = index > 0 ? relatieIDs[index - 1] : (int?)null;

            VorigeRelatie = ID.HasValue ? DbContext.Relaties.SingleOrDefault(r => (r.ID == ID.Value)) : null;

            // The last position has no next; for example, index 2 in [5, 9, 12] gives null.
            ID = index < (relatieIDs.Count - 1) ? relatieIDs[index + 1] : (int?)null;

            VolgendeRelatie = ID.HasValue ? DbContext.Relaties.SingleOrDefault(r => (r.ID == ID)) : null;
        }

        #endregion Base Methods

        #region Command Methods

        /// <summary>
        /// RelatieType.Value relies on LoadRelatie having set a type for the loaded relation.
        /// </summary>
        private void NavigateBasisgegevens()
        {
            var windowViewModel = new RelatieBeheerViewModel(Relatie.ID, RelatieType.Value, isActief);
            Navigate(windowViewModel);
        }

        protected override void SelectRelatiekaartRelatie()
        {
            var dialog = new ZoekRelatie();

            var result = dialog.ShowDialog();

            // A cancelled or closed dialog leaves the current relation and its type unchanged.
            if (!result.GetValueOrDefault()) return;

            // The search dialog has no type or active filter, so they are cleared and LoadRelatie
            // derives them from the chosen relation; previous/next then step through its list.
            RelatieType = null;

            // The chosen relation is fetched again by ID through this window's context before
            // loading.
            var relatie = DbContext.Relaties.SingleOrDefault(r => (r.ID == dialog.CurrentRelatie.ID));

            LoadRelatie(relatie, true);
        }

        /// <summary>
        /// A history pick takes on that relation's own type and status, and it moves to the front
        /// of the history.
        /// </summary>
        protected override void SelectHistorischeRelatie(Relatie relatie)
        {
            RelatieType = null;
            LoadRelatie(relatie, true);
        }

        private void SelectGroepsklant()
        {
            // The dialog lists the group clients found by the last LoadRelatie.
            var dialogViewModel = new GroepsklantSelectViewModel(groepsklanten);

            dialogViewModel.DialogConfirmed += new EventHandler((sender, e) =>
            {
                // The confirmed dialog is taken from the sender so that its CurrentRelatie is
                // read.
                dialogViewModel = sender as GroepsklantSelectViewModel;

                RelatieType = null;

                LoadRelatie(dialogViewModel.CurrentRelatie, true);
            });

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void VulKlembord()
        {
            // The query reads the company name and the address of type 2 for the current relation.
            // The street, a space plus the house number, and the suffix are joined, each skipped
            // when null. For example, "Kerkstraat", "12" and "A" give "Kerkstraat 12A". Because of
            // the left outer join, a relation without such an address still returns a row, and the
            // CASE then gives "-" as the address.
            var sql = "SELECT tblNAW.BedrijfsNaam, " +
                            "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand " +
                        "FROM (tblNAW " +
                        "LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS varAdres, tblAdressen.Postcode AS varPostcode, tblAdressen.Plaats AS varPlaats, tblIsoLanden.Naam AS varLand FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " +
                        "WHERE AdresTypeID=2) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID) " +
                        "WHERE tblNAW.RelatieID=" + Relatie.ID.ToString();

            // The query runs over a separate ODBC connection and not through the Entity Framework
            // context.
            var db = new DataBase(ConfigService.Current.OdbcConnectionString);

            var dataRow = db.GetRecord(sql);

            string s = "";

            // No row means that no tblNAW record exists for this relation ID.
            if (dataRow == null)

                s = "Geen gegevens";

            else

                s = dataRow.Field<string>("BedrijfsNaam") + System.Environment.NewLine +
                    dataRow.Field<string>("varAdres") + System.Environment.NewLine +
                    dataRow.Field<string>("varPostcode")?.ToUpper() + "  " + dataRow.Field<string>("varPlaats") + System.Environment.NewLine +
                    dataRow.Field<string>("varLand")?.ToUpper();

            // The text is placed on the clipboard as four lines: the name, the address, the
            // postcode in capitals followed by two spaces and the city, and the country in
            // capitals.
            System.Windows.Clipboard.SetData(DataFormats.Text, s);
        }
        #endregion  Command Methods
    }
}
