/*
 * Edits one relation's report and SBR settings. It loads or creates three per-relation records in
 * the shared DbContext: the base configuration, the report configuration and the share capital.
 * When the relation has none, it seeds eleven revenue groups and eleven cost-price groups, and it
 * loads the relation's partners into a view that OnLoaded builds. The commands built in
 * CreateCommands forward either to those configuration objects or to private helpers here. The
 * legal form is read once in the constructor and drives the partner captions, visibility and
 * limits. OnSaving fills empty share-capital figures and asks for confirmation when profit shares
 * don't add up to 100.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Services;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.Entity.Infrastructure;
using System.Linq;
using System.Linq.Expressions;
using System.Text;
using System.Windows.Data;
using UserInterface.MVVM;
using UserInterface.Resources;

namespace UserInterface.ViewModels
{
    public class PmReportConfiguratieViewModel : WindowViewModel
    {
        /// <summary>
        /// One template slot in the picker. ID is the slot number 1 to 5, filled by LoadData and
        /// matched against EigenSjabloonID by ImportOrSaveTemplate. Naam is null when the slot has
        /// no stored row or a blank name.
        /// </summary>
        public class Sjabloon
        {
            public short ID { get; set; }
            public string Naam { get; set; }

        }

        /// <summary>
        /// Legal-form bucket that GetRechtsvormType derives from the client's legal-form name.
        /// Overig catches every name that matches no pattern, including a missing legal form, and
        /// it hides the partner section entirely.
        /// </summary>
        private enum RechtsvormType
        {
            Eenmanszaak,
            VOF,
            Maatschap,
            CV,
            Overig
        }
        #region fields

        /// <summary>
        /// Set once in the constructor. Without this licence, an empty structured staff name falls
        /// back to the stored full name; with it, the name stays empty and the user is asked to
        /// complete it in HRM.
        /// </summary>
        private bool hasLicentieHRM;
        /// <summary>
        /// True when any one of seven licences is valid. It drives IsSbrGegevensVisible and decides
        /// which tab starts selected.
        /// </summary>
        private bool hasLicentieSBR;
        /// <summary>
        /// Starts at slot 1, so a template action works without an explicit pick.
        /// ImportOrSaveTemplate treats 0 as no selection and indexes Sjablonen with this value
        /// minus one.
        /// </summary>
        private short currentSjabloonID = 1;

        private PmReportBasisConfiguratie pmReportBasisConfiguratie;
        private PmReportConfiguratie pmReportConfiguratie;
        private Aandelenkapitaal aandelenkapitaal;
        private List<Omzetgroep> omzetgroepen;
        private List<Omzetgroep> kostprijsgroepen;
        private Vennoot currentVennoot;
        private ListCollectionView vennoten;
        /// <summary>
        /// Only the constructor assigns this. The captions and visibility flags derived from it
        /// therefore raise no change notifications: they can't change while the window is open.
        /// </summary>
        private RechtsvormType rechtsvorm;
        private bool isTabVasteGegevensSelected;
        private bool isBeheerder;
        /// <summary>
        /// In save mode, limits the save to the slot's name and leaves the stored template
        /// configuration untouched.
        /// </summary>
        private bool isSjablonenAlleenNaamBewaren;
        private bool isSjablonenBewaren;
        List<Sjabloon> sjablonen;
        bool isSjablonenOpen;
        bool isVervallenPMReportGegevensVisible;

        /// <summary>
        /// Currency codes offered in the window. ValutaOmschrijvingen filters the full list loaded
        /// in LoadData down to these codes.
        /// </summary>
        List<string> PmReportValuta = new List<string>() { "EUR", "USD", "GBP", "ANG", "SRD" };
        /// <summary>
        /// Starts as an empty list, so ValutaOmschrijvingen returns an empty list rather than
        /// throwing before LoadData has run.
        /// </summary>
        private List<ValutaOmschrijving> alleValutaOmschrijvingen = new List<ValutaOmschrijving>();
        #endregion fields

        #region properties

        public PmReportBasisConfiguratie PmReportBasisConfiguratie
        {
            get
            {
                return pmReportBasisConfiguratie;
            }
            // Moves the change handler from the old instance to the new one. A replaced instance
            // left attached would still trigger the handler, which always reads and changes the
            // current instance instead.
            set
            {
                if (pmReportBasisConfiguratie != null)
                    pmReportBasisConfiguratie.PropertyChanged -= OnPmReportBasisConfiguratiePropertyChanged;

                pmReportBasisConfiguratie = value;

                if (pmReportBasisConfiguratie != null)
                    pmReportBasisConfiguratie.PropertyChanged += OnPmReportBasisConfiguratiePropertyChanged;

                 RaisePropertyChanged("PmReportBasisConfiguratie");
            }
        }

        public PmReportConfiguratie PmReportConfiguratie
        {
            get
            {
                return pmReportConfiguratie;
            }
            // Same detach-and-attach as the base configuration. It keeps the mutually exclusive
            // report options in OnPmReportConfiguratiePropertyChanged tied to the current instance
            // only.
            set
            {
                if (pmReportConfiguratie != null)
                    pmReportConfiguratie.PropertyChanged -= OnPmReportConfiguratiePropertyChanged;

                pmReportConfiguratie = value;

                if (pmReportConfiguratie != null)
                    pmReportConfiguratie.PropertyChanged += OnPmReportConfiguratiePropertyChanged;

                RaisePropertyChanged("PmReportConfiguratie");
            }
        }

        public Aandelenkapitaal Aandelenkapitaal
        {
            get
            {
                return aandelenkapitaal;
            }
            set
            {
                aandelenkapitaal = value;
                RaisePropertyChanged("Aandelenkapitaal");
            }
        }

        public List<Omzetgroep> Omzetgroepen
        {
            get
            {
                return omzetgroepen;
            }
            set
            {
                omzetgroepen = value;
                RaisePropertyChanged("Omzetgroepen");
            }
        }

        public List<Omzetgroep> Kostprijsgroepen
        {
            get
            {
                return kostprijsgroepen;
            }
            set
            {
                kostprijsgroepen = value;
                RaisePropertyChanged("Kostprijsgroepen");
            }
        }

        /// <summary>
        /// Built in OnLoaded over the context's local partner set. Partners added or removed
        /// through DbContext.Vennoten therefore show up here at once. CanCreateVennoot and the copy
        /// command's CanExecute both read its Count.
        /// </summary>
        public ListCollectionView Vennoten
        {
            get
            {
                return vennoten;
            }
            set
            {
                vennoten = value;
                RaisePropertyChanged("Vennoten");
            }
        }

        public Vennoot CurrentVennoot
        {
            get
            {
                return currentVennoot;
            }
            set
            {
                // Skips the notification when the same partner is selected again.
                if (currentVennoot == value)
                    return;

                currentVennoot = value;
                RaisePropertyChanged("CurrentVennoot");
            }
        }

        /// <summary>
        /// Caption for the partner list, chosen by legal form. CV and Overig fall through to the
        /// default, so they also read Vennoten. OnSaving also uses this text as the opening word of
        /// its profit-share warning.
        /// </summary>
        public string ItemsTitleVennoten1
        {
            get
            {
                switch (rechtsvorm)
                {
                    case RechtsvormType.Eenmanszaak:
                        return "Eigenaar";
                    case RechtsvormType.Maatschap:
                        return "Maten";
                    case RechtsvormType.VOF:
                        return "Vennoten";
                    default:
                        return "Vennoten";
                }
            }
        }

        public string ItemsTitleVennoten2
        {
            get
            {
                // Example: for Maatschap this yields "Nadere gegevens maten".
                return string.Format("Nadere gegevens {0}", ItemsTitleVennoten1.ToLower());
            }
        }

        /// <summary>
        /// Hidden for Eenmanszaak and Overig. These are the same two forms for which OnSaving skips
        /// the 100% profit-share check.
        /// </summary>
        public bool IsWinstArbeidRenteVennotenVisible
        {
            get
            {
                if (rechtsvorm == RechtsvormType.Eenmanszaak || rechtsvorm == RechtsvormType.Overig)
                    return false;

                return true;

            }
        }

        /// <summary>
        /// Only Overig hides the partner section. For that form CanCreateVennoot also refuses new
        /// partners.
        /// </summary>
        public bool IsVennotenVisible
        {
            get
            {
                if (rechtsvorm == RechtsvormType.Overig)
                    return false;

                return true;
            }
        }

        /// <summary>
        /// Has no setter and no notification, because the SBR licence flag is fixed once the
        /// constructor has run.
        /// </summary>
        public bool IsSbrGegevensVisible
        {
            get
            {
                return hasLicentieSBR;
            }
        }

        public bool IsTabVasteGegevensSelected
        {
            get
            {
                return isTabVasteGegevensSelected;
            }
            set
            {
                isTabVasteGegevensSelected = value;
                RaisePropertyChanged("IsTabVasteGegevensSelected");
            }
        }

        public bool IsBeheerder
        {
            get
            {
                return isBeheerder;
            }
            set
            {
                isBeheerder = value;
                RaisePropertyChanged("IsBeheerder");
            }
        }

        public bool IsSjablonenAlleenNaamBewaren
        {
            get
            {
                return isSjablonenAlleenNaamBewaren;
            }
            set
            {
                isSjablonenAlleenNaamBewaren = value;
                RaisePropertyChanged("IsSjablonenAlleenNaamBewaren");
            }
        }

        public bool IsSjablonenBewaren
        {
            get
            {
                return isSjablonenBewaren;
            }
            // Also notifies the four captions derived from this flag, so the template popup
            // switches between save and import wording. Those captions have no setters of their
            // own and would otherwise keep showing the old mode.
            set
            {
                isSjablonenBewaren = value;
                RaisePropertyChanged("SjablonenTitle");
                RaisePropertyChanged("SjablonenToolTip");
                RaisePropertyChanged("SjablonenButtonContent");
                RaisePropertyChanged("SjablonenTextBoxToolTip");
                RaisePropertyChanged("IsSjablonenBewaren");
            }
        }

        public string SjablonenTitle
        {
            get
            {
                if (IsSjablonenBewaren)
                    return "Sjabloon bewaren";
                else
                    return "Sjabloon importeren";
            }
        }

        public string SjablonenToolTip
        {
            get
            {
                if (IsSjablonenBewaren)
                    return "Klik om de huidige keuzes op te slaan onder het geselecteerde sjabloon...";
                else
                    return "Klik om het geselecteerde sjabloon te importeren...";
            }
        }

        public string SjablonenButtonContent
        {
            get
            {
                if (IsSjablonenBewaren)
                    return "Bewaren";
                else
                    return "Importeren";
            }
        }

        public string SjablonenTextBoxToolTip
        {
            get
            {
                // In import mode this returns null, so the name box shows no tooltip.
                if (IsSjablonenBewaren)
                    return "Voer hier de gewenste naam van het sjabloon in";
                else
                    return null;
            }
        }

        public List<Sjabloon> Sjablonen
        {
            get
            {
                return sjablonen;
            }
            set
            {
                sjablonen = value;
                RaisePropertyChanged("Sjablonen");
            }
        }

        public short CurrentSjabloonID
        {
            get
            {
                return currentSjabloonID;
            }
            set
            {
                currentSjabloonID = value;
                RaisePropertyChanged("CurrentSjabloonID");
            }
        }

        public bool IsSjablonenOpen
        {
            get
            {
                return isSjablonenOpen;
            }
            set
            {
                isSjablonenOpen = value;
                RaisePropertyChanged("IsSjablonenOpen");
            }
        }

        public bool IsVervallenPMReportGegevensVisible
        {
            get { return isVervallenPMReportGegevensVisible; }
            set
            {
                isVervallenPMReportGegevensVisible = value;
                RaisePropertyChanged("IsVervallenPMReportGegevensVisible");
            }
        }

        /// <summary>
        /// Computed on every read, by filtering the full list from LoadData to the codes in
        /// PmReportValuta. The result keeps the order of the full list, not the order of
        /// PmReportValuta.
        /// </summary>
        public List<ValutaOmschrijving> ValutaOmschrijvingen
        {
            get { return alleValutaOmschrijvingen.Where(v => PmReportValuta.Contains(v.Code)).ToList(); }
        }

        #endregion properties

        #region commands

        /// <summary>
        /// All commands are created in CreateCommands. Their CanExecute predicates mostly guard
        /// against configuration objects that LoadData hasn't set yet.
        /// </summary>
        public System.Windows.Input.ICommand SjablonenCommand { get; private set; }
        public System.Windows.Input.ICommand SjabloonCommand { get; private set; }
        public System.Windows.Input.ICommand CopyDatumVergaderingCommand { get; private set; }
        public System.Windows.Input.ICommand CheckPmReportOnderdelenCommand { get; private set; }
        public System.Windows.Input.ICommand ResetVasteGegevensCommand { get; private set; }
        public System.Windows.Input.ICommand ResetLayoutCommand { get; private set; }
        public System.Windows.Input.ICommand CopyPeriodeGegevensCommand { get; private set; }
        public System.Windows.Input.ICommand SelectPersoneelslidCommand { get; private set; }
        public System.Windows.Input.ICommand ClearAccountantCommand { get; private set; }
        public System.Windows.Input.ICommand ClearSamenstellerCommand { get; private set; }
        public System.Windows.Input.ICommand CopyPeriodeGegevensVennotenCommand { get; private set; }
        public System.Windows.Input.ICommand CreateVennootCommand { get; private set; }
        public System.Windows.Input.ICommand DeleteVennootCommand { get; private set; }
        public System.Windows.Input.ICommand SelectPersoonVennotenCommand { get; private set; }
        public System.Windows.Input.ICommand ClearVennootCommand { get; private set; }

        #endregion commands

        #region constructor

        /// <summary>
        /// Reads only application-wide state: the current relation, authorisation and licences. The
        /// configuration fields stay null here; LoadData assigns them.
        /// </summary>
        public PmReportConfiguratieViewModel()
        {
            WindowTitle = "SBR en BRANODEX-Report gegevens";
            WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            WindowSubSubTitle = ApplicationState.Current.Relatie.RelatieTypeInformatie;

            // Without the SBR record right, the whole window is read-only. The administrator right
            // is tracked separately in IsBeheerder.
            IsReadOnly = !AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Record_PmReport_SBR);
            IsBeheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.Beheerder);

            // The legal form is read a single time, from the current relation's Klant.
            rechtsvorm = GetRechtsvormType();

            hasLicentieHRM = LicentieService.Current.HeeftGeldigeLicentie(LicentieID.AdmPersVrw);
            hasLicentieSBR = LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRRecordBasis)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRRecordBasis_Extra)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRRecordBasis_Extra_Online)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRRecord)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRRecord_Basis_Online)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBPCPremium)
                            || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.PmHypotheekV4);

            // Without an SBR licence the SBR part is hidden, so the fixed-data tab starts selected
            // instead.
            isTabVasteGegevensSelected = !hasLicentieSBR;

        }

        /// <summary>
        /// Wires each command either to the configuration objects or to a helper here. Commands
        /// that act on PmReportConfiguratie or PmReportBasisConfiguratie stay disabled until those
        /// properties are set.
        /// </summary>
        protected override void CreateCommands()
        {
            SjabloonCommand = new RelayCommand(param =>
            {
                ImportOrSaveTemplate();
            });

            SjablonenCommand = new RelayCommand(param =>
            {
                // The parameter picks the popup's mode: true opens it for saving, false for
                // importing. Convert.ToBoolean also accepts the strings "True" and "False" as they
                // arrive from XAML.
                ShowTemplates(Convert.ToBoolean(param));
            });

            CopyDatumVergaderingCommand = new RelayCommand(param =>
            {
                PmReportConfiguratie.CopyDatumVergadering();
            },
            param => PmReportConfiguratie != null);

            CheckPmReportOnderdelenCommand = new RelayCommand(param =>
            {
                PmReportConfiguratie.CheckPmReportOnderdelen(Convert.ToBoolean(param));
            },
            param => PmReportConfiguratie != null);

            ResetVasteGegevensCommand = new RelayCommand(param =>
            {
            PmReportBasisConfiguratie.Reset();
            },
            param => PmReportBasisConfiguratie != null);

            ResetLayoutCommand = new RelayCommand(param =>
            {
                PmReportConfiguratie.ResetLayout();
            },
            param => PmReportConfiguratie != null);

            CopyPeriodeGegevensCommand = new RelayCommand(param =>
            {
                PmReportBasisConfiguratie.CopyPeriodeGegevens(Convert.ToBoolean(param));
            },
            param => PmReportBasisConfiguratie != null);

            SelectPersoneelslidCommand = new RelayCommand(param =>
            {
                SelectPersoneelslid(Convert.ToBoolean(param));
            },
            param => PmReportBasisConfiguratie != null);

            ClearAccountantCommand = new RelayCommand(param =>
            {
                // Enabled only when there is an accountant name to clear; the clear-compiler
                // command below follows the same rule for Samensteller.
                PmReportBasisConfiguratie.Accountant = null;
            },
        param => PmReportBasisConfiguratie != null && !string.IsNullOrEmpty(PmReportBasisConfiguratie.Accountant));

            ClearSamenstellerCommand = new RelayCommand(param =>
            {
                PmReportBasisConfiguratie.Samensteller = null;
            },
        param => PmReportBasisConfiguratie != null && !string.IsNullOrEmpty(PmReportBasisConfiguratie.Samensteller));

            CopyPeriodeGegevensVennotenCommand = new RelayCommand(param =>
            {
                // Enabled once Vennoten holds any partner. The parameter chooses the direction in
                // which CopyPeriodeGegevensVennoten shifts the period figures.
                CopyPeriodeGegevensVennoten(Convert.ToBoolean(param));
            },
            param => Vennoten.Count > 0);

            CreateVennootCommand = new RelayCommand(param =>
            {
                CreateVennoot();
            },
            param => CanCreateVennoot());

            DeleteVennootCommand = new RelayCommand(param =>
            {
                // Enabled without a condition. The parameter is the partner row to delete, and
                // DeleteVennoot asks for confirmation before removing it.
                DeleteVennoot(param as Vennoot);
            });

            SelectPersoonVennotenCommand = new RelayCommand(param =>
            {
                SelectPersoonVennoten();
            },
            param => CurrentVennoot != null);

            ClearVennootCommand = new RelayCommand(param =>
            {
                // Clears only the selected partner's name; its period figures stay as they are.
                CurrentVennoot.Naam = null;
            },
            param => CurrentVennoot != null && !string.IsNullOrEmpty(CurrentVennoot.Naam));


        }

        #endregion constructor

        #region methods

        /// <summary>
        /// For each of the three per-relation records, a missing row is created and added to the
        /// context but not saved here. The lookups use SingleOrDefault, so a second row for the
        /// same relation throws instead of one of them being picked.
        /// </summary>
        protected override void LoadData()
        {
            PmReportBasisConfiguratie = DbContext.PmReportBasisConfiguraties.SingleOrDefault(p => p.RelatieID == ApplicationState.Current.Relatie.ID);
            if (PmReportBasisConfiguratie == null)
            {
                PmReportBasisConfiguratie = PmReportBasisConfiguratie.Create(ApplicationState.Current.Relatie.ID);
                DbContext.PmReportBasisConfiguraties.Add(PmReportBasisConfiguratie);
            }

            PmReportConfiguratie = DbContext.PmReportConfiguraties.SingleOrDefault(p => p.RelatieID == ApplicationState.Current.Relatie.ID);
            if (PmReportConfiguratie == null)
            {
                PmReportConfiguratie = PmReportConfiguratie.Create(ApplicationState.Current.Relatie.ID);
                DbContext.PmReportConfiguraties.Add(PmReportConfiguratie);
                // Only a newly created report configuration gets its AandeelhPlaats from the
                // relation's address. An existing row keeps whatever value it has.
                PmReportConfiguratie.AandeelhPlaats = GetPlaats();
            }

            Aandelenkapitaal = DbContext.Aandelenkapitalen.SingleOrDefault(p => p.RelatieID == ApplicationState.Current.Relatie.ID);
            if (Aandelenkapitaal == null)
            {
                Aandelenkapitaal = Aandelenkapitaal.Create(ApplicationState.Current.Relatie.ID);
                DbContext.Aandelenkapitalen.Add(Aandelenkapitaal);
            }

            DbContext.OmzetgroepSubcodes.Load(); //we laden de OmzetgroepSubcodes nu even om deze later niet per omzetgroep te hoeven laden

            // Both group loaders depend on the preload above. They look subcodes up in the Local
            // set, which holds only entities that are already loaded.
            LoadOmzetgroepen();
            LoadKostprijsgroepen();

            // Loads the partners into the context's local set, ordered by ID. OnLoaded builds the
            // Vennoten view over that local set, not over this query.
            DbContext.Vennoten.Where(v => v.RelatieID == ApplicationState.Current.Relatie.ID).OrderBy(v => v.ID).Load();

            // Five fixed template slots. A slot's name is null when no template row exists for it
            // or when its stored name is blank.
            Sjablonen = new List<Sjabloon>
            {
                new Sjabloon{ID=1, Naam=GetTemplateNameFromDatabase(1)},
                new Sjabloon {ID=2,Naam=GetTemplateNameFromDatabase(2)},
                new Sjabloon {ID=3,Naam=GetTemplateNameFromDatabase(3)},
                new Sjabloon {ID=4,Naam=GetTemplateNameFromDatabase(4)},
                new Sjabloon {ID=5,Naam=GetTemplateNameFromDatabase(5)}};

            ValutaService valutaService = new ValutaService(DbContext);
            alleValutaOmschrijvingen = valutaService.GetValutaOmschrijvingen();

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Created only after LoadData has filled DbContext.Vennoten.Local. Until then, the
            // commands that read Vennoten.Count have no view to work with.
            Vennoten = new ListCollectionView(DbContext.Vennoten.Local);

            SaveModel();
        }

        /// <summary>
        /// Reads the relation's revenue groups. When none exist, it adds one group per group ID 0
        /// through 10, each linked to the preloaded subcode with that GroepID. Every group then
        /// gets its ledger accounts from GetGrootboekrekeningen, based on the subcode's
        /// OmzetSubcode.
        /// </summary>
        private void LoadOmzetgroepen()
        {
            Omzetgroepen = DbContext.Omzetgroepen.Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID && o.IsKostprijs == false).ToList();

            if (Omzetgroepen.Count == 0)
            {
                // i runs from 0 to 10 inclusive, giving eleven groups. A GroepID with no preloaded
                // subcode leaves that group's OmzetgroepSubcode null.
                for (short i = 0; i <= 10; i++)
                {
                    Omzetgroep om = new Omzetgroep
                    {
                        RelatieID = ApplicationState.Current.Relatie.ID,
                        OmzetgroepSubcode = DbContext.OmzetgroepSubcodes.Local.SingleOrDefault(o => o.GroepID == i),
                        IsKostprijs = false
                    };

                    DbContext.Omzetgroepen.Add(om);
                }
                // Rereads from Local because a database query wouldn't return the added rows,
                // which aren't saved yet.
                Omzetgroepen = DbContext.Omzetgroepen.Local.Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID && o.IsKostprijs == false).ToList();
            }

            Omzetgroepen.ForEach(o =>
            {
                o.Grootboekrekeningen = GetGrootboekrekeningen(ApplicationState.Current.Relatie.ID, o.OmzetgroepSubcode.OmzetSubcode, o.OmzetgroepSubcodeGroepID);
            });
        }

        /// <summary>
        /// Same pattern as LoadOmzetgroepen, but for groups with IsKostprijs true. The account
        /// range comes from the subcode's KostprijsSubcode instead of its OmzetSubcode.
        /// </summary>
        private void LoadKostprijsgroepen()
        {
            Kostprijsgroepen = DbContext.Omzetgroepen.Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID && o.IsKostprijs == true).ToList();

            if (Kostprijsgroepen.Count == 0)
            {
                Kostprijsgroepen = new List<Omzetgroep>();
                {
                    for (short i = 0; i <= 10; i++)
                    {
                        Omzetgroep om = new Omzetgroep
                        {
                            RelatieID = ApplicationState.Current.Relatie.ID,
                            OmzetgroepSubcode = DbContext.OmzetgroepSubcodes.Local.SingleOrDefault(o => o.GroepID == i),
                            IsKostprijs = true
                        };

                        DbContext.Omzetgroepen.Add(om);
                    }
                }
                Kostprijsgroepen = DbContext.Omzetgroepen.Local.Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID && o.IsKostprijs == true).ToList();
            }
            Kostprijsgroepen.ForEach(o =>
            {
                o.Grootboekrekeningen = GetGrootboekrekeningen(ApplicationState.Current.Relatie.ID, o.OmzetgroepSubcode.KostprijsSubcode, o.OmzetgroepSubcodeGroepID);
            });
        }

        /// <summary>
        /// Turns a subcode into a bridge-code range and reads at most 20 matching accounts of the
        /// relation in language NL, ordered by journal code. The range covers 10 codes, or 100 for
        /// group 10. Example: subcode 4000 in group 5 gives 4000 to 4009, and in group 10 gives
        /// 4000 to 4099. A subcode that isn't numeric makes Convert.ToInt32 throw.
        /// </summary>
        private List<Grootboekrekening> GetGrootboekrekeningen(int relatieID, string subcode, short? groepID)
        {
            Int32 rekeningStart;
            Int32 rekeningEinde;

            rekeningStart = Convert.ToInt32(subcode);
            rekeningEinde = groepID == 10 ? Convert.ToInt32(subcode) + 99 : Convert.ToInt32(subcode) + 9;

            string query = string.Format(@"
SELECT TOP 20 bb_accountscheme.JournalCode AS Nummer, bb_accountscheme.Description AS Omschrijving
FROM bb_bridge INNER JOIN bb_accountscheme ON (bb_bridge.CompanyID = bb_accountscheme.CompanyID) AND (bb_bridge.JournalCode = bb_accountscheme.JournalCode)
WHERE (bb_bridge.BridgeCode BETWEEN '{0}' AND '{1}') AND bb_accountscheme.CompanyID={2} AND bb_accountscheme.LanguageID='NL'
ORDER BY bb_accountscheme.JournalCode",
                            rekeningStart,
                            rekeningEinde,
                            relatieID);

            DbRawSqlQuery<Grootboekrekening> result = DbContext.Database.SqlQuery<Grootboekrekening>(query);
            if (result == null)
                return null;

            // Enumerating the raw query here is what runs it. Each row is copied into a new
            // Grootboekrekening, and the whole result is materialised as a list.
            return result.Select(g => new Grootboekrekening { Nummer = g.Nummer, Omschrijving = g.Omschrijving }).ToList();
        }

        /// <summary>
        /// Adds a blank partner for the current relation to the local set, so it appears in
        /// Vennoten immediately. SelectAddedEntitiesInList is switched on only for the duration of
        /// this Add.
        /// </summary>
        private void CreateVennoot()
        {
            Vennoot vennoot = new Vennoot()
            {
                RelatieID = ApplicationState.Current.Relatie.ID
            };

            SelectAddedEntitiesInList = true;
            DbContext.Vennoten.Add(vennoot);
            SelectAddedEntitiesInList = false;
        }

        /// <summary>
        /// Limits partners by legal form. An invalid window state blocks creation first. Overig
        /// gets none, Eenmanszaak gets one, and every other form gets up to ten. Example: a
        /// Maatschap with 9 partners gets true; with 10 it gets false.
        /// </summary>
        private bool CanCreateVennoot()
        {
            if (!IsValid)
                return false;

            if (rechtsvorm == RechtsvormType.Overig)
                return false;

            if (rechtsvorm == RechtsvormType.Eenmanszaak && Vennoten.Count < 1)
                return true;

            if (rechtsvorm != RechtsvormType.Eenmanszaak && Vennoten.Count < 10)
                return true;

            return false;
        }

        private void DeleteVennoot(Vennoot vennoot)
        {
            // Removes only on an explicit yes. A dialog closed without an answer yields null,
            // which GetValueOrDefault turns into false.
            if (!WindowService.Current.ShowConfirmationDialog(string.Format(Teksten.DeleteConfirmation, vennoot)).GetValueOrDefault())
                return;

            DbContext.Vennoten.Remove(vennoot);
        }

        /// <summary>
        /// Normalises the legal-form name to lower case, without dots or surrounding spaces, then
        /// tests patterns in order so the first match wins. Example: "C.V." becomes "cv" and maps
        /// to CV, and "V.O.F." becomes "vof". CV needs "commanditair" or the exact text "cv" or
        /// "cvr". A missing legal form becomes an empty string and ends as Overig.
        /// </summary>
        private RechtsvormType GetRechtsvormType()
        {
            string rechtsvorm;

            rechtsvorm = ApplicationState.Current.Relatie.Klant.Rechtsvorm == null ? "" : ApplicationState.Current.Relatie.Klant.Rechtsvorm.Naam.ToLower().Replace(".", "").Trim();

            if (rechtsvorm.Contains("eenman"))
                return RechtsvormType.Eenmanszaak;

            if (rechtsvorm.Contains("vennootschap onder firma") || rechtsvorm.Contains("vof"))
                return RechtsvormType.VOF;

            if (rechtsvorm.Contains("maatschap") || rechtsvorm.Contains("mts"))
                return RechtsvormType.Maatschap;

            if (rechtsvorm.Contains("commanditair") || rechtsvorm == "cv" || rechtsvorm == "cvr")
                return RechtsvormType.CV;

            return RechtsvormType.Overig;
        }

        /// <summary>
        /// Resets the name-only option every time the popup opens, so a name-only choice from an
        /// earlier save never carries over to the next one.
        /// </summary>
        private void ShowTemplates(bool isSave)
        {
            IsSjablonenBewaren = isSave;
            IsSjablonenAlleenNaamBewaren = false;
            IsSjablonenOpen = true;
        }

        /// <summary>
        /// Templates are PmReportConfiguratie rows keyed by EigenSjabloonID, handled through their
        /// own short-lived context. Saving them therefore doesn't save pending edits in the
        /// window's context. Save mode creates the slot row if needed, or asks before overwriting.
        /// It then stores the slot name and, unless the save is name-only, copies the current
        /// configuration into the row. Import mode copies the template into the current
        /// configuration.
        /// </summary>
        private void ImportOrSaveTemplate()
        {
            if (PmReportConfiguratie == null || CurrentSjabloonID == 0)
                return;

            using (Entities sjablonenDb = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString)) //aparte connectie voor sjablonen
            {
                PmReportConfiguratie sjabloon = sjablonenDb.PmReportConfiguraties.SingleOrDefault(p => p.EigenSjabloonID == CurrentSjabloonID);

                if (IsSjablonenBewaren)
                {
                    // Sjablonen holds slots 1 to 5 in order, so slot n sits at index n - 1.
                    String sjabloonNaam = Sjablonen[CurrentSjabloonID - 1].Naam;

                    if (sjabloon == null)
                    {
                        // A name-only save needs an existing row and can't create a new slot.
                        if (IsSjablonenAlleenNaamBewaren)
                        {
                            WindowService.Current.ShowMessageDialog("Voor de geselecteerde optie is nog geen sjabloon aanwezig in uw database. U kunt de naam niet wijzigen.");
                            return;
                        }

                        sjabloon = new PmReportConfiguratie()
                        {
                            EigenSjabloonID = CurrentSjabloonID
                        };
                        sjablonenDb.PmReportConfiguraties.Add(sjabloon);

                    }
                    else
                    {
                        string message = IsSjablonenAlleenNaamBewaren ? "Met deze actie wordt alleen de naam van Sjabloon {0} gewijzigd in {1}. Wilt u doorgaan?"
                                                                      : "Met deze actie wordt uw bestaande Sjabloon {0}: {1} overschreven. Wilt u doorgaan?";

                        // The dialog shows the slot number and name. Answering no, or closing the
                        // dialog, leaves the template unchanged and the popup open.
                        if (!WindowService.Current.ShowConfirmationDialog(string.Format(message, CurrentSjabloonID, sjabloonNaam)).GetValueOrDefault())
                            return;
                    }

                    //sjabloonnaam bewaren
                    sjabloon.RapportOndSjabloon = sjabloonNaam;

                    if (!IsSjablonenAlleenNaamBewaren)
                        PmReportConfiguratie.Copy(sjabloon, PmReportConfiguratie);

                    // Only the template context is saved here.
                    sjablonenDb.Save();
                }
                else
                {
                    // Importing from an empty slot shows a message and leaves the popup open so
                    // the user can pick another slot.
                    if (sjabloon == null)
                    {
                        string sjablooNaam = string.Format("U probeert sjabloon {0} te importeren. Deze is echter nog niet aanwezig in uw database. Maak een andere keuze.", CurrentSjabloonID);
                        WindowService.Current.ShowMessageDialog(sjablooNaam);
                        return;
                    }

                    PmReportConfiguratie.Copy(PmReportConfiguratie, sjabloon);
                }
            }
            // Reached only after a completed save or import. Every early return above keeps the
            // popup open.
            IsSjablonenOpen = false;
        }

        /// <summary>
        /// Reads through the window's context, unlike ImportOrSaveTemplate. A missing row and a
        /// blank name both return null, so the caller can't tell them apart.
        /// </summary>
        private string GetTemplateNameFromDatabase(short sjabloonID)
        {
            PmReportConfiguratie sjabloon = DbContext.PmReportConfiguraties.SingleOrDefault(p => p.EigenSjabloonID == sjabloonID);
            if (sjabloon == null)
                return null;

            if (string.IsNullOrWhiteSpace(sjabloon.RapportOndSjabloon))
                return null;

            return sjabloon.RapportOndSjabloon;
        }

        /// <summary>
        /// Prefers the place of Vestigingsadres and falls back to the place of StatutairAdres. It
        /// returns null when neither has a place filled in.
        /// </summary>
        private string GetPlaats()
        {
            if (ApplicationState.Current.Relatie.Vestigingsadres != null && !string.IsNullOrEmpty(ApplicationState.Current.Relatie.Vestigingsadres.Plaats))
                return ApplicationState.Current.Relatie.Vestigingsadres.Plaats;

            if (ApplicationState.Current.Relatie.StatutairAdres != null && !string.IsNullOrEmpty(ApplicationState.Current.Relatie.StatutairAdres.Plaats))
                return ApplicationState.Current.Relatie.StatutairAdres.Plaats;

            return null;

        }

        /// <summary>
        /// Opens a staff picker. On confirmation it reloads the chosen staff member with details
        /// and name affixes, then fills either the Accountant or the Samensteller fields of the
        /// base configuration. The salutation ID becomes 19 when Man_vrouw is 2, and 3 otherwise.
        /// </summary>
        private void SelectPersoneelslid(bool isAccountant)
        {
            PersoneelSelectViewModel dialogViewModel = new PersoneelSelectViewModel
            {
                WindowTitle = string.Format("Selecteer de {0}", isAccountant ? "accountant" : "samensteller")
            };

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The handler reads the confirmed selection from the sender's
                // CurrentPersoneelslid.
                dialogViewModel = sender as PersoneelSelectViewModel;

                Personeelslid personeelslid = DbContext.Personeel
                                                        .Include(p => p.Details)
                                                        .Include(p => p.Details.Achtervoegsel)
                                                        .Include(p => p.Details.Voorvoegsel)
                                                        .SingleOrDefault(p => p.ID == dialogViewModel.CurrentPersoneelslid.ID);
                if (personeelslid == null)
                    return;

                string volledigeNaam = CalculateVolledigeNaam(personeelslid);
                int aanhef = personeelslid.Details.Man_vrouw == 2 ? 19 : 3;

                if (isAccountant)
                {
                    // Repeats the fallback that CalculateVolledigeNaam already applies. Both paths
                    // therefore store the stored full name when there is no HRM licence and the
                    // structured name is empty.
                    PmReportBasisConfiguratie.Accountant = volledigeNaam == "" && !hasLicentieHRM ? personeelslid.VolledigeNaam : volledigeNaam;
                    PmReportBasisConfiguratie.AccountantAanhefID = aanhef;

                    // The function text is taken only when Functie is set and the lookup returns a
                    // non-empty description. Otherwise any existing AccountantFunctie is kept.
                    if (personeelslid.Details.Functie != null)
                    {
                        string functie = GetPersoneelslidFunctie(personeelslid);
                        if (!string.IsNullOrEmpty(functie))
                            pmReportBasisConfiguratie.AccountantFunctie = functie;
                    }
                }
                else
                {
                    // The compiler gets the formatted name directly; that name already includes
                    // the non-HRM fallback from CalculateVolledigeNaam.
                    PmReportBasisConfiguratie.Samensteller = volledigeNaam;
                    PmReportBasisConfiguratie.SamenstellerAanhefID = aanhef;
                }
                // With an HRM licence, an empty structured name is stored as empty and the user is
                // told to complete it in HRM.
                if (volledigeNaam == "" && hasLicentieHRM)
                {
                    string message = "Er zijn geen volledige naamgegevens bekend van personeelslid {0} ten behoeve van een formele ondertekening.\r\n\r\nLeg de volledige naamgegevens vast in de module HRM omdat deze gegevens in meerdere modules gebruikt worden.";
                    WindowService.Current.ShowMessageDialog(string.Format(message, personeelslid.VolledigeNaam));
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Joins Voorvoegsel, Voorletters, Tussenvoegsels, Achternaam and Achtervoegsel with single
        /// spaces and skips empty parts. Each part gets a leading space, and Trim removes the first
        /// one. Example: initials X., infix van and surname Y give "X. van Y". Without an HRM
        /// licence an empty result falls back to the stored VolledigeNaam.
        /// </summary>
        private String CalculateVolledigeNaam(Personeelslid personeelslid)
        {
            StringBuilder volledigeNaamBuilder = new StringBuilder();

            string volledigeNaam = "";

            if (personeelslid.Details.Voorvoegsel != null && !string.IsNullOrEmpty(personeelslid.Details.Voorvoegsel.ToString()))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(personeelslid.Details.Voorvoegsel.ToString());
            }
            if (!string.IsNullOrEmpty(personeelslid.Details.Voorletters))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(personeelslid.Details.Voorletters);
            }
            if (!string.IsNullOrEmpty(personeelslid.Details.Tussenvoegsels))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(personeelslid.Details.Tussenvoegsels);
            }
            if (!string.IsNullOrEmpty(personeelslid.Details.Achternaam))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(personeelslid.Details.Achternaam);
            }
            if (personeelslid.Details.Achtervoegsel != null && !string.IsNullOrEmpty(personeelslid.Details.Achtervoegsel.ToString()))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(personeelslid.Details.Achtervoegsel.ToString());
            }
            volledigeNaam = volledigeNaamBuilder.ToString().Trim();
            if (volledigeNaam == "" && !hasLicentieHRM)
            {
                return personeelslid.VolledigeNaam;
            }
            return volledigeNaam;
        }

        /// <summary>
        /// Returns the description of the staff member's own function that is active today. That is
        /// a period whose begin and end dates contain today, or one that began by today and has no
        /// end date. When several match, the latest begin date wins. Returns null when none match.
        /// </summary>
        private string GetPersoneelslidFunctie(Personeelslid personeelslid)
        {
            if (personeelslid == null || personeelslid.Details == null)
                return null;

            DateTime metDatum = DateTime.Now;
            string sql = string.Format(@"SELECT TOP 1 tblFuncties.Omschrijving AS Functie " +
                                   "                                   FROM (tblPersoneelEigenFuncties " +
                                   "                                   LEFT JOIN tblFuncties ON tblPersoneelEigenFuncties.FunctieID = tblFuncties.FunctieID)" +
                                   "                                   WHERE PersoonID=" + personeelslid.Details.ID.ToString() +
                                   string.Format(" AND (('{0:yyyy-MM-dd}' BETWEEN CAST(tblPersoneelEigenFuncties.BeginDatum AS DATE) AND CAST(tblPersoneelEigenFuncties.EindDatum AS DATE)) OR (CAST(tblPersoneelEigenFuncties.BeginDatum AS DATE) <= '{1:yyyy-MM-dd}' AND tblPersoneelEigenFuncties.EindDatum Is Null))", metDatum, metDatum) +
                                   " ORDER BY BeginDatum DESC", personeelslid.Details.Functie);
            // TOP 1 limits the result to at most one row, so SingleOrDefault returns either that
            // row's value or null.
            return (DbContext.Database.SqlQuery<String>(sql)).SingleOrDefault();
        }

        /// <summary>
        /// Opens a person picker for the current relation and writes the chosen person's formatted
        /// name into the selected partner. The command is enabled only when a partner is selected.
        /// </summary>
        private void SelectPersoonVennoten()
        {
            PersoonSelectViewModel dialogViewModel = new PersoonSelectViewModel(ApplicationState.Current.Relatie)
            {
                WindowTitle = "Selecteer de vennoot"
            };

            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PersoonSelectViewModel;

                Persoon persoon = DbContext.Personen.SingleOrDefault(p => p.ID == dialogViewModel.CurrentPersoon.ID);
                if (persoon == null)
                    return;

                string volledigeNaam = CalculateVolledigeNaam(persoon);

                CurrentVennoot.Naam = volledigeNaam;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Joins the parts the same way as the staff overload, but from Persoon's own string fields
        /// and with no fallback, so it can return an empty string.
        /// </summary>
        private string CalculateVolledigeNaam(Persoon persoon)
        {
            StringBuilder volledigeNaamBuilder = new StringBuilder();

            if (!string.IsNullOrEmpty(persoon.Voorvoegsels))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(persoon.Voorvoegsels);
            }

            if (!string.IsNullOrEmpty(persoon.Voorletters))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(persoon.Voorletters);
            }
            if (!string.IsNullOrEmpty(persoon.Tussenvoegsels))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(persoon.Tussenvoegsels);
            }
            if (!string.IsNullOrEmpty(persoon.Achternaam))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(persoon.Achternaam);
            }
            if (!string.IsNullOrEmpty(persoon.Achtervoegsels))
            {
                volledigeNaamBuilder.Append(" ");
                volledigeNaamBuilder.Append(persoon.Achtervoegsels);
            }
            return volledigeNaamBuilder.ToString().Trim();
        }

        /// <summary>
        /// Shifts every partner's period figures by one period, in place. With isMin the values
        /// move toward period 1 and period 3 keeps its own value. Otherwise they move toward period
        /// 3. Example with isMin false and profit shares 40, 30, 20: afterwards they are 40, 40,
        /// 30. Bak, For and Herwaardering exist only for periods 1 and 2, so they move between
        /// those two only.
        /// </summary>
        public void CopyPeriodeGegevensVennoten(bool isMin)
        {
            foreach (Vennoot v in DbContext.Vennoten.Local)
            {
                if (isMin)
                {
                    // Period 1 is filled from period 2 before period 2 is filled from period 3, so
                    // period 2's old value isn't lost.
                    v.VergoedingJaar1 = v.VergoedingJaar2;
                    v.RentekapitaalJaar1 = v.RentekapitaalJaar2;
                    v.WinstpercentageJaar1 = v.WinstpercentageJaar2;
                    v.BakJaar1 = v.BakJaar2;
                    v.ForJaar1 = v.ForJaar2;
                    v.HerwaarderingJaar1 = v.HerwaarderingJaar2;

                    v.VergoedingJaar2 = v.VergoedingJaar3;
                    v.RentekapitaalJaar2 = v.RentekapitaalJaar3;
                    v.WinstpercentageJaar2 = v.WinstpercentageJaar3;
                }
                else
                {
                    // Here period 3 is filled first, for the same reason: period 2 must be copied
                    // before period 1 overwrites it.
                    v.VergoedingJaar3 = v.VergoedingJaar2;
                    v.RentekapitaalJaar3 = v.RentekapitaalJaar2;
                    v.WinstpercentageJaar3 = v.WinstpercentageJaar2;

                    v.VergoedingJaar2 = v.VergoedingJaar1;
                    v.RentekapitaalJaar2 = v.RentekapitaalJaar1;
                    v.WinstpercentageJaar2 = v.WinstpercentageJaar1;
                    v.BakJaar2 = v.BakJaar1;
                    v.ForJaar2 = v.ForJaar1;
                    v.HerwaarderingJaar2 = v.HerwaarderingJaar1;
                }
            }
        }

        /// <summary>
        /// Returns false only when the user declines the profit-share warning, and true in every
        /// other case.
        /// </summary>
        protected override bool OnSaving()
        {

            // Empty share-capital fields are stored as zero for each of the Gewoon, Pref, CumPref
            // and Prior groups.
            if (Aandelenkapitaal != null)
            {
                if (!Aandelenkapitaal.AandeelWaardeGewoon.HasValue)
                    Aandelenkapitaal.AandeelWaardeGewoon = 0.00;
                if (!Aandelenkapitaal.AandeelAantalGewoon.HasValue)
                    Aandelenkapitaal.AandeelAantalGewoon = 0;
                if (!Aandelenkapitaal.AandeelGestortPer1Gewoon.HasValue)
                    Aandelenkapitaal.AandeelGestortPer1Gewoon = 0;
                if (!Aandelenkapitaal.AandeelGestortPer2Gewoon.HasValue)
                    Aandelenkapitaal.AandeelGestortPer2Gewoon = 0;
                if (!Aandelenkapitaal.AandeelWaardePref.HasValue)
                    Aandelenkapitaal.AandeelWaardePref = 0.00;
                if (!Aandelenkapitaal.AandeelAantalPref.HasValue)
                    Aandelenkapitaal.AandeelAantalPref = 0;
                if (!Aandelenkapitaal.AandeelGestortPer1Pref.HasValue)
                    Aandelenkapitaal.AandeelGestortPer1Pref = 0;
                if (!Aandelenkapitaal.AandeelGestortPer2Pref.HasValue)
                    Aandelenkapitaal.AandeelGestortPer2Pref = 0;
                if (!Aandelenkapitaal.AandeelWaardeCumPref.HasValue)
                    Aandelenkapitaal.AandeelWaardeCumPref = 0.00;
                if (!Aandelenkapitaal.AandeelAantalCumPref.HasValue)
                    Aandelenkapitaal.AandeelAantalCumPref = 0;
                if (!Aandelenkapitaal.AandeelGestortPer1CumPref.HasValue)
                    Aandelenkapitaal.AandeelGestortPer1CumPref = 0;
                if (!Aandelenkapitaal.AandeelGestortPer2CumPref.HasValue)
                    Aandelenkapitaal.AandeelGestortPer2CumPref = 0;
                if (!Aandelenkapitaal.AandeelWaardePrior.HasValue)
                    Aandelenkapitaal.AandeelWaardePrior = 0.00;
                if (!Aandelenkapitaal.AandeelAantalPrior.HasValue)
                    Aandelenkapitaal.AandeelAantalPrior = 0;
                if (!Aandelenkapitaal.AandeelGestortPer1Prior.HasValue)
                    Aandelenkapitaal.AandeelGestortPer1Prior = 0;
                if (!Aandelenkapitaal.AandeelGestortPer2Prior.HasValue)
                    Aandelenkapitaal.AandeelGestortPer2Prior = 0;
            }

            // The Scholing values of every partner are cleared on each save, whatever was entered.
            foreach (Vennoot v in DbContext.Vennoten.Local)
            {
                v.ScholingJaar1 = null;
                v.ScholingJaar2 = null;
            }

            // Eenmanszaak and Overig skip the profit-share check.
            if (rechtsvorm == RechtsvormType.Eenmanszaak || rechtsvorm == RechtsvormType.Overig)
                return true;

            // Each sum covers the partners in the local set. Partners removed by DeleteVennoot are
            // no longer in Local and don't count. With no partners, every sum is 0, which also
            // triggers the warning.
            decimal winstVerdeling1 = (decimal)DbContext.Vennoten.Local.Sum(v => v.WinstpercentageJaar1);
            decimal winstVerdeling2 = (decimal)DbContext.Vennoten.Local.Sum(v => v.WinstpercentageJaar2);
            decimal winstVerdeling3 = (decimal)DbContext.Vennoten.Local.Sum(v => v.WinstpercentageJaar3);

            // Any period off 100 shows the warning, and the dialog lists all three sums. Example:
            // shares of 60 and 30 in period 1 give 90.
            if (winstVerdeling1 != 100M || winstVerdeling2 != 100M || winstVerdeling3 != 100M)
            {
                if (!WindowService.Current.ShowConfirmationDialog(string.Format(@"
{3}: de som van het winstverdelingspercentage is in één van de perioden niet gelijk aan 100%, te weten:

Periode 1:  {0}%
Periode 2:  {1}%
Periode 3:  {2}%

Hierdoor ontstaat in BRANODEX-Report mogelijk een verschil in de balans, omdat niet 100% van het resultaat wordt verdeeld.

Wilt u toch doorgaan?", winstVerdeling1, winstVerdeling2, winstVerdeling3, ItemsTitleVennoten1)).GetValueOrDefault())
                    return false;
            }

            return true;
        }

        /// <summary>
        /// Keeps dependent options consistent. IsBeginbalans stays set only while AantalPerioden is
        /// 1, and IsAndereEenheid only while Afronden is 1. Changing either setting to another
        /// value clears its dependent flag.
        /// </summary>
        private void OnPmReportBasisConfiguratiePropertyChanged(Object sender, PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case "AantalPerioden":
                    if (PmReportBasisConfiguratie.AantalPerioden != 1)
                        PmReportBasisConfiguratie.IsBeginbalans = false;
                    break;

                case "Afronden":
                    if (PmReportBasisConfiguratie.Afronden != 1)
                        PmReportBasisConfiguratie.IsAndereEenheid = false;
                    break;
            }
        }

        /// <summary>
        /// IsRappSamVerkl, IsRappAccVerkl and IsRappBeoordVerkl are mutually exclusive: turning one
        /// on clears the other two. IsRappSubOverigBest excludes both IsRappSubOverigStat and
        /// IsRappSubDividend, while those two may be on together. Each case acts only when its flag
        /// is switched on, so any notification raised by clearing a flag does no further work.
        /// </summary>
        private void OnPmReportConfiguratiePropertyChanged(Object sender, PropertyChangedEventArgs e)
        {
            switch (e.PropertyName)
            {
                case "IsRappSamVerkl":
                    if (PmReportConfiguratie.IsRappSamVerkl)
                    {
                        PmReportConfiguratie.IsRappAccVerkl = false;
                        PmReportConfiguratie.IsRappBeoordVerkl = false;
                    }
                    break;

                case "IsRappAccVerkl":
                    if (PmReportConfiguratie.IsRappAccVerkl)
                    {
                        PmReportConfiguratie.IsRappSamVerkl = false;
                        PmReportConfiguratie.IsRappBeoordVerkl = false;
                    }
                    break;
                case "IsRappBeoordVerkl":
                    if (PmReportConfiguratie.IsRappBeoordVerkl)
                    {
                        PmReportConfiguratie.IsRappSamVerkl = false;
                        PmReportConfiguratie.IsRappAccVerkl = false;
                    }
                    break;
                case "IsRappSubOverigBest":
                    if (PmReportConfiguratie.IsRappSubOverigBest)
                    {
                        PmReportConfiguratie.IsRappSubOverigStat = false;
                        PmReportConfiguratie.IsRappSubDividend = false;
                    }
                    break;
                case "IsRappSubOverigStat":
                    if (PmReportConfiguratie.IsRappSubOverigStat)
                    {
                        PmReportConfiguratie.IsRappSubOverigBest = false;
                    }
                    break;
                case "IsRappSubDividend":
                    if (PmReportConfiguratie.IsRappSubDividend)
                    {
                        PmReportConfiguratie.IsRappSubOverigBest = false;
                    }
                    break;

            }
        }

        #endregion methods
    }
}
