/*
 * Drives the edit window for one invoice (Factuur). The constructors record one of three things:
 * an existing invoice ID, optionally with an ID list for previous/next navigation; a Relatie and
 * Entiteit for a loose invoice; or Factuurafspraak settings for an agreement invoice. LoadData
 * loads or creates that invoice through FactuurService, attaches a template, and passes the same
 * Factuur object to every child view model. OnLoaded then subscribes to the invoice's
 * PropertyChanged, so grouping and level changes regenerate lines and refresh the matching
 * preview. OnSaving can veto a save, and OnSaved and ReloadModel tidy up report flags, e-mail
 * attachments and UBL files afterwards.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Input;

using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;

using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class FactuurEditViewModel : PM_Facturatie.MVVM.WindowViewModel
    {
        #region Private fields
        /// <summary>
        /// Ordered invoice IDs for VorigeCommand and VolgendeCommand. It starts empty, and both
        /// CanLoad methods require Count &gt; 0, so navigation stays disabled unless the list
        /// constructor supplied IDs.
        /// </summary>
        private readonly List<int> _factuurIds = new List<int>();

        /// <summary>
        /// Not readonly because UpdateFactuurId fills it in once a new invoice has received a
        /// database ID. Any later LoadData then takes the LoadFactuur branch instead of creating
        /// another invoice.
        /// </summary>
        private int _factuurId;
        /// <summary>
        /// Set only by the loose-invoice constructor and read only in the CreateLosseFactuur branch
        /// of LoadData.
        /// </summary>
        private readonly int _relatieId;
        private readonly int _entiteitId;
        private readonly bool _isRelatiegroepering;
        private readonly int? _subrelatieId;

        /// <summary>
        /// Set only by the agreement constructor. They are passed unchanged to
        /// CreateAfspraakfactuur, and a value above zero for _factuurafspraakId selects that
        /// branch.
        /// </summary>
        private readonly int _factuurafspraakId;
        private readonly bool _isAfspraakBasisfactuur;
        private readonly int _factuursjabloonId;
        private readonly int _factuurgroepniveauId;
        private readonly int _factuurniveauId;
        private readonly bool _isIncasso;
        private readonly bool _isFactuurregelsGenereren;
        private readonly string _factuuromschrijving;
        private readonly string _factuurtoelichting;
        private readonly decimal _factuurbedrag;
        private readonly BtwCodePlusPercentage _btwCodePlusPercentage;

        /// <summary>
        /// Tab positions bound by the view. The HeeftSpecificatie handler switches SelectedTabIndex
        /// between 0 and 1, and OnLoaded resets the two inner indexes to 0.
        /// </summary>
        private int _selectedTabIndex;
        private int _selectedFactuurTabIndex;
        private int _selectedSpecificatieTabIndex;

        private BRANODEX.Facturatie.Domain.Factuur _factuur;

        private FactuurregelsViewModel _factuurregelsViewModel;
        private OpslagKortingRegelsViewModel _opslagKortingRegelsViewModel;
        private FactuurPreviewViewModel _factuurPreviewViewModel;
        private FactuurDesignerViewModel _factuurDesignerViewModel;

        private SpecificatieregelsViewModel _factuurspecificatieregelsViewModel;
        private FactuurPreviewViewModel _factuurspecificatiePreviewViewModel;
        private FactuurDesignerViewModel _factuurspecificatieDesignerViewModel;

        private bool _isRelatiegroeperingEnabled;
        private List<Tariefcode> _tariefcodes;
        /// <summary>
        /// True for both creating constructors. UpdateFactuurId clears it the first time the new
        /// invoice has an ID, so the switch to loading by ID happens only once.
        /// </summary>
        private bool _nieuweFactuur;
        #endregion

        /// <summary>
        /// For an existing invoice without navigation; the _factuurIds list stays empty.
        /// </summary>
        public FactuurEditViewModel(int factuurId)
        {
            _factuurId = factuurId;
        }

        /// <summary>
        /// A null list is rejected here rather than later, because both navigation checks read
        /// _factuurIds.Count.
        /// </summary>
        public FactuurEditViewModel(int factuurId, List<int> factuurIds) : this(factuurId)
        {
            _factuurIds = factuurIds ?? throw new ArgumentNullException(nameof(factuurIds));
        }

        /// <summary>
        /// Relatie and Entiteit are dereferenced and must not be null. Subrelatie may be null,
        /// which leaves _subrelatieId null for CreateLosseFactuur.
        /// </summary>
        public FactuurEditViewModel(Relatie relatie, Entiteit entiteit, bool isRelatiegroepering, Relatie subrelatie)
        {
            _relatieId = relatie.ID;
            _entiteitId = entiteit.ID;
            _isRelatiegroepering = isRelatiegroepering;
            _subrelatieId = subrelatie?.ID;
            _nieuweFactuur = true;
        }

        /// <summary>
        /// Only the agreement's ID is kept, so factuurafspraak must not be null. All other
        /// arguments are stored as given for LoadData.
        /// </summary>
        public FactuurEditViewModel(Factuurafspraak factuurafspraak,
                                    bool isAfspraakBasisfactuur,
                                    int factuursjabloonId,
                                    int factuurgroepniveauId,
                                    int factuurniveauId,
                                    bool isIncasso,
                                    bool isFactuurregelsGenereren,
                                    string factuuromschrijving,
                                    string factuurtoelichting,
                                    decimal factuurbedrag,
                                    BtwCodePlusPercentage btwCodePlusPercentage)
        {
            _factuurafspraakId = factuurafspraak.ID;
            _isAfspraakBasisfactuur = isAfspraakBasisfactuur;
            _factuursjabloonId = factuursjabloonId;
            _factuurgroepniveauId = factuurgroepniveauId;
            _factuurniveauId = factuurniveauId;
            _isIncasso = isIncasso;
            _isFactuurregelsGenereren = isFactuurregelsGenereren;
            _factuuromschrijving = factuuromschrijving;
            _factuurtoelichting = factuurtoelichting;
            _factuurbedrag = factuurbedrag;
            _btwCodePlusPercentage = btwCodePlusPercentage;
            _nieuweFactuur = true;
        }

        #region Public properties
        public int SelectedTabIndex
        {
            get { return _selectedTabIndex; }
            set { SetProperty(ref _selectedTabIndex, value, "SelectedTabIndex"); }
        }

        public int SelectedFactuurTabIndex
        {
            get { return _selectedFactuurTabIndex; }
            set { SetProperty(ref _selectedFactuurTabIndex, value, "SelectedFactuurTabIndex"); }
        }

        public int SelectedSpecificatieTabIndex
        {
            get { return _selectedSpecificatieTabIndex; }
            set { SetProperty(ref _selectedSpecificatieTabIndex, value, "SelectedSpecificatieTabIndex"); }
        }

        public Factuur Factuur
        {
            get { return _factuur; }
            set { SetProperty(ref _factuur, value, "Factuur"); }
        }

        /// <summary>
        /// True only for an editable invoice whose report definition is an own template
        /// (IsEigenFactuursjabloon). It reads nested state, so OnLoaded and the template dialog
        /// raise its change notification by hand.
        /// </summary>
        public bool IsSjabloonEditable
        {
            get
            {
                return
                    Factuur != null &&
                    Factuur.IsEditable &&
                    Factuur.ReportDefinition != null &&
                    Factuur.ReportDefinition.IsEigenFactuursjabloon;
            }
        }

        /// <summary>
        /// Reads the original database value of HeeftSpecificatie from the change tracker, not the
        /// current one, so ticking it on during this session still counts as "had none". Example: a
        /// saved Definitief invoice whose stored value was false gives true; if the stored value
        /// was true, it gives true only while the status is Concept. Newly added invoices always
        /// give true, and classic invoices that are not new give false.
        /// </summary>
        public bool IsSpecificatieEditable
        {
            get
            {
                if (Factuur.IsAdded) return true;

                var origHeeftSpecificatie = DbContext.Entry(Factuur).Property(factuur => factuur.HeeftSpecificatie).OriginalValue;
                return !Factuur.IsClassicFactuur
                    && (Factuur.Status == Factuurstatus.Concept || !origHeeftSpecificatie);
            }
        }

        public FactuurregelsViewModel FactuurregelsViewModel
        {
            get { return _factuurregelsViewModel; }
            set { SetProperty(ref _factuurregelsViewModel, value, "FactuurregelsViewModel"); }
        }

        public OpslagKortingRegelsViewModel OpslagKortingRegelsViewModel
        {
            get { return _opslagKortingRegelsViewModel; }
            set { SetProperty(ref _opslagKortingRegelsViewModel, value, "OpslagKortingRegelsViewModel"); }
        }

        public FactuurPreviewViewModel FactuurPreviewViewModel
        {
            get { return _factuurPreviewViewModel; }
            set { SetProperty(ref _factuurPreviewViewModel, value, "FactuurPreviewViewModel"); }
        }

        public FactuurDesignerViewModel FactuurDesignerViewModel
        {
            get { return _factuurDesignerViewModel; }
            set { SetProperty(ref _factuurDesignerViewModel, value, "FactuurDesignerViewModel"); }
        }

        public SpecificatieregelsViewModel FactuurspecificatieregelsViewModel
        {
            get { return _factuurspecificatieregelsViewModel; }
            set { SetProperty(ref _factuurspecificatieregelsViewModel, value, "FactuurspecificatieregelsViewModel"); }
        }

        public FactuurPreviewViewModel FactuurspecificatiePreviewViewModel
        {
            get { return _factuurspecificatiePreviewViewModel; }
            set { SetProperty(ref _factuurspecificatiePreviewViewModel, value, "FactuurspecificatiePreviewViewModel"); }
        }

        public FactuurDesignerViewModel FactuurspecificatieDesignerViewModel
        {
            get { return _factuurspecificatieDesignerViewModel; }
            set { SetProperty(ref _factuurspecificatieDesignerViewModel, value, "FactuurspecificatieDesignerViewModel"); }
        }

        public bool IsRelatiegroeperingEnabled
        {
            get { return _isRelatiegroeperingEnabled; }
            set { SetProperty(ref _isRelatiegroeperingEnabled, value, "IsRelatiegroeperingEnabled"); }
        }

        /// <summary>
        /// Depends on Factuurtype and is rebuilt on every get.
        /// </summary>
        public Factuurgroepniveau[] Factuurgroepniveaus
        {
            get { return Factuurgroepniveau.GetFactuurgroepniveaus(Factuur.Factuurtype); }
        }

        /// <summary>
        /// Rebuilt on every get from the current FactuurgroepniveauID. The FactuurgroepniveauID
        /// handler raises its change so bound lists reload.
        /// </summary>
        public Factuurniveau[] Factuurniveaus
        {
            get { return Factuurniveau.GetFactuurniveaus(Factuur.FactuurgroepniveauID); }
        }

        public Factuurniveau[] Specificatieniveaus
        {
            get { return Factuurniveau.Specificatieniveaus; }
        }

        public List<Tariefcode> Tariefcodes
        {
            get { return _tariefcodes; }
            set { SetProperty(ref _tariefcodes, value, "Tariefcodes"); }
        }
        #endregion

        #region Commands
        /// <summary>
        /// Commands created without a canExecute delegate are always enabled. The others query the
        /// current Factuur each time the UI asks whether they can run.
        /// </summary>
        protected override void CreateCommands()
        {
            VorigeCommand = new RelayCommand(execute => LoadVorigeFactuur(), canExecute => CanLoadVorigeFactuur());
            VolgendeCommand = new RelayCommand(execute => LoadVolgendeFactuur(), canExecute => CanLoadVolgendeFactuur());
            VandaagCommand = new RelayCommand(execute => SelectVandaag(), canExecute => CanSelectVandaag());
            SelectInstellingenCommand = new RelayCommand(execute => SelectInstellingen());
            SelectEmailbijlagenCommand = new RelayCommand(execute => SelectEmailbijlagen(), canExecute => CanSelectEmailbijlagen());
            SelectGrondslagCommand = new RelayCommand(execute => SelectGrondslag());
            SelectFactuursjabloonCommand = new RelayCommand(execute => SelectFactuursjabloon(), canExecute => CanSelectFactuursjabloon());
            OpenUblCommand = new RelayCommand(execute => OpenUbl(), canExecute => CanOpenUbl());
        }
        #endregion

        #region Load data
        /// <summary>
        /// Loads reference tables into the context up front, so later lookups by lines and services
        /// can find them among the tracked entities. Tariefcodes are sorted by ID for binding.
        /// </summary>
        protected override void LoadReadOnlyData()
        {
            Tariefcodes = DbContext.Tariefcodes.OrderBy(t => t.ID).ToList();

            DbContext.Prijsperiodes.Load();
            DbContext.Tariefcodebedragen.Load();
            DbContext.Artikelprijzen.Load();
        }

        /// <summary>
        /// Child view models are created before the invoice exists and receive it further down. The
        /// branch order gives an existing ID precedence over an agreement, and an agreement
        /// precedence over a loose invoice. Created invoices are added to DbContext.Facturen so the
        /// next save inserts them.
        /// </summary>
        protected override void LoadData()
        {
            FactuurregelsViewModel = new FactuurregelsViewModel(this, DbContext);
            OpslagKortingRegelsViewModel = new OpslagKortingRegelsViewModel(this, DbContext);
            FactuurPreviewViewModel = new FactuurPreviewViewModel(DbContext) { IsSpecificatie = false };
            FactuurDesignerViewModel = new FactuurDesignerViewModel();
            FactuurspecificatieregelsViewModel = new SpecificatieregelsViewModel();
            FactuurspecificatiePreviewViewModel = new FactuurPreviewViewModel(DbContext) { IsSpecificatie = true };
            FactuurspecificatieDesignerViewModel = new FactuurDesignerViewModel();

            DbContext.Functies.Load();
            DbContext.Artikeleenheden.Load();
            DbContext.BtwTypen.Load();
            DbContext.BtwCodes.Load();
            DbContext.Werkcodegroepen.Load();
            DbContext.WerkcodegroepBtwTypen.Load();

            var factuurService = new FactuurService(DbContext);
            if (_factuurId > 0)
            {
                Factuur = factuurService.LoadFactuur(_factuurId);
            }
            else if (_factuurafspraakId > 0)
            {
                Factuur = factuurService.CreateAfspraakfactuur(_factuurafspraakId, _isAfspraakBasisfactuur, _factuursjabloonId, _factuurgroepniveauId,
                    _factuurniveauId, _isIncasso, _isFactuurregelsGenereren, _factuuromschrijving, _factuurtoelichting, _factuurbedrag, _btwCodePlusPercentage);
                DbContext.Facturen.Add(Factuur);
            }
            else
            {
                Factuur = factuurService.CreateLosseFactuur(_relatieId, _entiteitId, _isRelatiegroepering, _subrelatieId);
                DbContext.Facturen.Add(Factuur);
            }

            // The own template is tried first; the standard template is loaded only when that
            // leaves ReportDefinition null.
            factuurService.LoadEigenSjabloon();
            if (Factuur.ReportDefinition == null)
            {
                factuurService.LoadStandaardsjabloon();
            }

            // Every child gets the same Factuur instance, so edits made in one child are seen by
            // the others and by the change handler.
            FactuurregelsViewModel.Factuur = Factuur;
            OpslagKortingRegelsViewModel.Factuur = Factuur;
            FactuurPreviewViewModel.Factuur = Factuur;
            FactuurspecificatieregelsViewModel.Factuur = Factuur;
            FactuurspecificatiePreviewViewModel.Factuur = Factuur;

            // Previews that are already loaded are refreshed so they show this invoice rather than
            // their earlier content.
            if (FactuurPreviewViewModel.IsLoaded) FactuurPreviewViewModel.Refresh();
            if (FactuurspecificatiePreviewViewModel.IsLoaded) FactuurspecificatiePreviewViewModel.Refresh();

            // The designers receive report objects only when the invoice uses its own template;
            // otherwise nothing is assigned to them here.
            if (Factuur.ReportDefinition != null && Factuur.ReportDefinition.IsEigenFactuursjabloon)
            {
                FactuurDesignerViewModel.FactuurReportBase = Factuur.ReportDefinition.FactuurReport;
                FactuurspecificatieDesignerViewModel.FactuurReportBase = Factuur.ReportDefinition.FactuurspecificatieReport;
            }

            // Explicitly loads the relation's Subklanten together with each subklant's Relatie, so
            // those navigation properties are filled without lazy loading.
            DbContext.Entry(Factuur.Relatie).Collection(relatie => relatie.Subklanten).Query()
                .Include(klant => klant.Relatie).Load();

            // E-mail attachments are loaded only when invoices are stored as a dossier.
            if (FactuurdossierService.IsFactuurdossier)
            {
                var service = FactuurdossierFileService.Create();
                service.LoadEmailbijlagen(Factuur);
            }

            // Called last, after Factuur and all children are in place.
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            WindowTitle = Factuur.WindowTitle;
            WindowSubTitle = Factuur.Relatie.ToString();
            WindowSubSubTitle = Factuur.Entiteit.ToString();

            // Read-only for every status except Gecontracteerd, Concept and Definitief.
            IsReadOnly = (Factuur.Status != Factuurstatus.Gecontracteerd && Factuur.Status != Factuurstatus.Concept && Factuur.Status != Factuurstatus.Definitief);

            SelectedFactuurTabIndex = 0;
            SelectedSpecificatieTabIndex = 0;
            // Enabled only for debit invoices with at least one facturatie whose dagregistratie
            // belongs to a different relation than the invoice. Example: all registrations on the
            // invoice's own RelatieID give false.
            IsRelatiegroeperingEnabled = (Factuur.Factuurtype == Factuurtype.Debet &&
                Factuur.Facturaties != null &&
                    Factuur.Facturaties.Any(facturatie => facturatie.Dagregistratie.RelatieID != Factuur.RelatieID));

            OnPropertyChanged("IsSjabloonEditable");
            // Subscribes only after the invoice is fully loaded, so changes made during loading
            // don't trigger line regeneration.
            ListenForEvents(Factuur);
        }
        #endregion

        #region Event handling
        /// <summary>
        /// Each setting change is first copied into the matching report (FactuurReport or
        /// FactuurspecificatieReport), then the lines are regenerated through a FactuurService
        /// built per event, and then the matching preview is refreshed. The handler replaces the
        /// captured parameter with the sender and ignores events whose sender is not a Factuur.
        /// </summary>
        private void ListenForEvents(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException(nameof(factuur));

            factuur.PropertyChanged += (sender, eventArgs) =>
            {
                factuur = sender as Factuur;
                if (factuur == null) return;

                var factuurService = new FactuurService(Factuur, DbContext);

                switch (eventArgs.PropertyName)
                {
                    case "Datum":
                        FactuurPreviewViewModel.Refresh();
                        break;
                    case "IsRelatiegroepering":
                        factuur.ReportDefinition.FactuurReport.IsRelatiegroepering = factuur.IsRelatiegroepering;
                        factuurService.CreateFactuurregels();
                        FactuurPreviewViewModel.Refresh();
                        break;
                    case "IsSpecificatieRelatiegroepering":
                        factuur.ReportDefinition.FactuurspecificatieReport.IsRelatiegroepering = factuur.IsSpecificatieRelatiegroepering;
                        factuurService.CreateFactuurspecificatieregels();
                        FactuurspecificatiePreviewViewModel.Refresh();
                        break;
                    // If the current FactuurniveauID is still offered for the new group level,
                    // lines are regenerated at once. Otherwise FactuurniveauID is set to the
                    // smallest valid ID; regeneration then comes through the FactuurniveauID case
                    // when the entity raises that change. Example: valid IDs {2,3,4} with current
                    // 1 gives 2.
                    case "FactuurgroepniveauID":
                        factuur.ReportDefinition.FactuurReport.FactuurgroepniveauID = factuur.FactuurgroepniveauID;
                        if (Factuurniveaus.Select(factuurniveau => factuurniveau.ID).Contains(factuur.FactuurniveauID))
                        {
                            factuurService.CreateFactuurregels();
                            FactuurPreviewViewModel.Refresh();
                        }
                        else
                        {
                            factuur.FactuurniveauID = Factuurniveaus.Select(factuurniveau => factuurniveau.ID).Min(factuurniveauId => factuurniveauId);
                        }
                        OnPropertyChanged("Factuurniveaus");
                        break;
                    case "FactuurniveauID":
                        factuur.ReportDefinition.FactuurReport.FactuurniveauID = factuur.FactuurniveauID;
                        factuurService.CreateFactuurregels();
                        FactuurPreviewViewModel.Refresh();
                        break;
                    // Turning the specification on copies the invoice's group level, sets the
                    // specification level to 3 and moves to tab 1. Turning it off deletes the
                    // specification lines before both level IDs are zeroed, then returns to tab 0.
                    case "HeeftSpecificatie":
                        if (factuur.HeeftSpecificatie)
                        {
                            factuur.SpecificatiegroepniveauID = factuur.FactuurgroepniveauID;
                            factuur.SpecificatieniveauID = 3;
                            SelectedTabIndex = 1;
                        }
                        else
                        {
                            factuurService.DeleteFactuurspecificatieregels();
                            factuur.SpecificatiegroepniveauID = 0;
                            factuur.SpecificatieniveauID = 0;
                            SelectedTabIndex = 0;
                        }
                        break;
                    case "SpecificatiegroepniveauID":
                        factuur.ReportDefinition.FactuurspecificatieReport.FactuurgroepniveauID = factuur.SpecificatiegroepniveauID;
                        factuurService.CreateFactuurspecificatieregels();
                        FactuurspecificatiePreviewViewModel.Refresh();
                        break;
                    case "SpecificatieniveauID":
                        factuur.ReportDefinition.FactuurspecificatieReport.FactuurniveauID = factuur.SpecificatieniveauID;
                        factuurService.CreateFactuurspecificatieregels();
                        FactuurspecificatiePreviewViewModel.Refresh();
                        break;
                    // Copies the invoice's computed title into the window title.
                    case "WindowTitle":
                        WindowTitle = Factuur.WindowTitle;
                        break;
                    default:
                        break;
                }
            };
        }
        #endregion

        #region Vorige
        public ICommand VorigeCommand { get; private set; }

        /// <summary>
        /// Opens the ID just before the current one in the shared list, without adding a history
        /// entry. Example: list [10,20,30] with current 20 opens 10. The list is passed on so
        /// navigation keeps working in the next window.
        /// </summary>
        private void LoadVorigeFactuur()
        {
            var factuurEditVM = new FactuurEditViewModel(_factuurIds[_factuurIds.IndexOf(Factuur.ID) - 1], _factuurIds);
            WindowService.Current.GoTo(factuurEditVM, saveInHistory: false);
        }

        /// <summary>
        /// Disabled on the first ID, so the index above never goes below zero from a listed ID.
        /// </summary>
        private bool CanLoadVorigeFactuur()
        {
            return _factuurIds.Count > 0 && Factuur.ID != _factuurIds.First();
        }
        #endregion

        #region Volgende
        public ICommand VolgendeCommand { get; private set; }

        private void LoadVolgendeFactuur()
        {
            // Mirror of LoadVorigeFactuur. Example: list [10,20,30] with current 20 opens 30.
            var factuurEditVM = new FactuurEditViewModel(_factuurIds[_factuurIds.IndexOf(Factuur.ID) + 1], _factuurIds);
            WindowService.Current.GoTo(factuurEditVM, saveInHistory: false);
        }

        private bool CanLoadVolgendeFactuur()
        {
            // Disabled on the last ID.
            return _factuurIds.Count > 0 && Factuur.ID != _factuurIds.Last();
        }
        #endregion

        #region Vandaag
        public ICommand VandaagCommand { get; private set; }

        private void SelectVandaag()
        {
            // Changing Datum triggers the invoice preview refresh through the PropertyChanged
            // handler.
            Factuur.Datum = DateTime.Today;
        }

        private bool CanSelectVandaag()
        {
            // Enabled only while the date differs from today.
            return Factuur.Datum != DateTime.Today;
        }
        #endregion

        #region Instellingen
        public ICommand SelectInstellingenCommand { get; private set; }

        /// <summary>
        /// Records whether the invoice counted as digital with a UBL attachment before the dialog.
        /// If a Definitief invoice switches from not digital to digital during the dialog, its UBL
        /// file is created straight away. The dialog's change flags then decide whether client
        /// e-mail settings are offered for copying, the preview is refreshed, or the totals are
        /// recalculated.
        /// </summary>
        private void SelectInstellingen()
        {
            var origIsDigitaleFactuur = Factuur.IsDigitaleFactuur && Factuur.HeeftEmailUblBijlage;
            var factuurinstellingenViewModel = new FactuurinstellingenViewModel(Factuur, IsSpecificatieEditable);
            WindowService.Current.ShowDialog(factuurinstellingenViewModel);

            var newIsDigitaleFactuur = Factuur.IsDigitaleFactuur && Factuur.HeeftEmailUblBijlage;
            if (Factuur.Status == Factuurstatus.Definitief && !origIsDigitaleFactuur && newIsDigitaleFactuur)
            {
                CreateUblDefinitief();
            }

            if (factuurinstellingenViewModel.HasDigitaleFactuurChanges)
            {
                // Only an explicit Yes (true) copies VoorEmail, VoorEmail2 and Emailaanhef to the
                // client's Klant; No, and a closed dialog, leave the client unchanged.
                // ShouldValidateEntity is switched off on the Klant before its fields are set.
                if (WindowService.Current.ShowConfirmationDialog($"De gegevens voor digitaal factureren zijn gewijzigd. \r\n\r\nWilt u deze instellingen overnemen in de instellingen van {Factuur.Relatie} (tabblad Factureringsgegevens in de Klantkaart)? \r\n\r\nAls u Ja kiest, dan wordt de inhoud van de velden E-mailaanhef, E-mailadres en E-mailadres ook opgeslagen in de instellingen van de klant.") == true)
                {
                    Factuur.Relatie.Klant.ShouldValidateEntity = false;
                    Factuur.Relatie.Klant.EmailDigitaleFactuur = Factuur.VoorEmail;
                    Factuur.Relatie.Klant.EmailDigitaleFactuur2 = Factuur.VoorEmail2;
                    Factuur.Relatie.Klant.EmailaanhefDigitaleFactuur = Factuur.Emailaanhef;
                }
            }

            if (factuurinstellingenViewModel.HasSjabloonChanges)
            {
                FactuurPreviewViewModel.Refresh();
            }

            // Recalculates the total before refreshing, so the preview shows the new amounts.
            if (factuurinstellingenViewModel.HasTotaalChanges)
            {
                var factuurService = new FactuurService(Factuur, DbContext);
                factuurService.CalculateTotaal();
                FactuurPreviewViewModel.Refresh();
            }
        }

        /// <summary>
        /// Creates nothing unless UBL is enabled, invoices are kept as a dossier and the status is
        /// Definitief. The UBL XML is built from the invoice together with the bytes of its stored
        /// dossier file, then written back to the dossier.
        /// </summary>
        private void CreateUblDefinitief()
        {
            if (!ApplicationState.Current.IsUblEnabled) return;
            if (!FactuurdossierService.IsFactuurdossier) return;
            if (Factuur.Status != Factuurstatus.Definitief) return;

            var service = FactuurdossierFileService.Create();
            byte[] data = service.ReadFactuurFile(Factuur);

            var ublService = new UblService(Factuur, data);
            string xml = ublService.CreateUblData();
            service.WriteUblFile(Factuur, xml);
        }
        #endregion

        #region Emailbijlagen
        public ICommand SelectEmailbijlagenCommand { get; private set; }

        private void SelectEmailbijlagen()
        {
            var bijlagenVM = new FactuurEmailbijlagenViewModel(Factuur);
            WindowService.Current.ShowDialog(bijlagenVM);
        }

        private bool CanSelectEmailbijlagen()
        {
            // Available only with dossier storage and never for an agreement basis invoice.
            return FactuurdossierService.IsFactuurdossier && !Factuur.IsAfspraakBasisfactuur;
        }
        #endregion

        #region Grondslag
        public ICommand SelectGrondslagCommand { get; private set; }

        /// <summary>
        /// Only editable invoices ask for confirmation, because changing the basis recalculates
        /// their lines. Anything other than Yes cancels. Non-editable invoices open the dialog
        /// directly.
        /// </summary>
        private void SelectGrondslag()
        {
            if (Factuur.IsEditable)
            {
                if (WindowService.Current.ShowConfirmationDialog("Let op: wijziging van de grondslag leidt tot een herberekening van de factuurregels.\r\n\r\nWeet u zeker dat u door wilt gaan?") != true) return;
            }

            var factuurgrondslagVM = new FactuurGrondslagViewModel(Factuur, this, DbContext);
            WindowService.Current.ShowDialog(factuurgrondslagVM);
        }
        #endregion

        #region Factuursjabloon
        public ICommand SelectFactuursjabloonCommand { get; private set; }

        /// <summary>
        /// An unsaved invoice (ID 0) gets a message instead of the dialog. The confirm handler
        /// reads the dialog's final choice. For an own template it clears FactuursjabloonID and
        /// sets IsEigenFactuursjabloon. Otherwise it stores the chosen template ID (null when none
        /// was chosen), loads that standard template and sets HasChanges, so HasChanges() reports
        /// the switch. Both previews are then refreshed, and the designers are reconnected when an
        /// own template is active.
        /// </summary>
        private void SelectFactuursjabloon()
        {
            if (Factuur.ID == 0)
            {
                WindowService.Current.ShowMessageDialog("U kunt de sjablooninstellingen pas benaderen nadat u de factuur (tussentijds) heeft bewaard.");
                return;
            }

            var sjablooninstellingenVM = new FactuursjablooninstellingenViewModel(Factuur.Relatie.ID, Factuur.Entiteit.ID,
                Factuur.ReportDefinition.IsEigenFactuursjabloon, Factuur.FactuursjabloonID, Factuur.Factuursjabloontype);
            sjablooninstellingenVM.DialogConfirmed += (sender, eventArgs) =>
            {
                var sjablooninstellingen = sender as FactuursjablooninstellingenViewModel;
                if (sjablooninstellingen != null)
                {
                    var factuurService = new FactuurService(Factuur, DbContext);
                    if (sjablooninstellingen.HeeftEigenSjabloon)
                    {
                        Factuur.FactuursjabloonID = null;
                        Factuur.ReportDefinition.IsEigenFactuursjabloon = true;
                    }
                    else
                    {
                        var factuursjabloonId = sjablooninstellingen.Factuursjabloon?.ID;
                        factuurService.UpdateFactuursjabloon(factuursjabloonId);
                        factuurService.LoadStandaardsjabloon();
                        Factuur.ReportDefinition.HasChanges = true;
                    }

                    FactuurPreviewViewModel.Refresh();
                    FactuurspecificatiePreviewViewModel.Refresh();

                    if (Factuur.ReportDefinition.IsEigenFactuursjabloon)
                    {
                        FactuurDesignerViewModel.FactuurReportBase = Factuur.ReportDefinition.FactuurReport;
                        FactuurspecificatieDesignerViewModel.FactuurReportBase = Factuur.ReportDefinition.FactuurspecificatieReport;
                    }

                    OnPropertyChanged("IsSjabloonEditable");
                }
            };
            WindowService.Current.ShowDialog(sjablooninstellingenVM);
        }

        private bool CanSelectFactuursjabloon()
        {
            // Requires a saved invoice (ID not 0) that is still editable.
            return Factuur.ID != 0 && Factuur.IsEditable;
        }
        #endregion

        #region Open UBL
        public ICommand OpenUblCommand { get; private set; }

        /// <summary>
        /// For Concept invoices the UBL is generated in memory without PDF data and written to a
        /// temporary file named after Referentie. An empty result stops there. For other statuses
        /// the stored file path comes from the dossier service. The file is opened only if the path
        /// is non-empty and the file exists.
        /// </summary>
        private void OpenUbl()
        {
            string filepath;
            if (Factuur.Status == Factuurstatus.Concept)
            {
                var ublService = new UblService(Factuur, null);
                string xml = ublService.CreateUblData();
                if (string.IsNullOrEmpty(xml)) return;

                filepath = TempFileService.CreateFile("UBL " + Factuur.Referentie + ".xml", xml);
            }
            else
            {
                var service = FactuurdossierFileService.Create();
                filepath = service.CreateUblFilePath(Factuur);
            }

            if (string.IsNullOrEmpty(filepath)) return;
            if (!File.Exists(filepath)) return;

            var process = new Process { StartInfo = { FileName = filepath } };
            process.Start();
        }

        /// <summary>
        /// Disabled without UBL or dossier storage. For Concept, the client's nullable
        /// IsDigitaalFactureren overrides the entity's setting. Example: client null and entity
        /// true, with the entity's HeeftEmailUblBijlage true, gives enabled. For other statuses,
        /// the invoice itself must be digital with a UBL attachment and the file must already
        /// exist.
        /// </summary>
        private bool CanOpenUbl()
        {
            if (!ApplicationState.Current.IsUblEnabled) return false;
            if (!FactuurdossierService.IsFactuurdossier) return false;

            if (Factuur.Status == Factuurstatus.Concept)
            {
                var entiteit = Factuur.Entiteit;
                bool isDigitaalFactureren = Factuur.Relatie.Klant.IsDigitaalFactureren ?? entiteit.IsDigitaalFactureren;
                return (isDigitaalFactureren && entiteit.HeeftEmailUblBijlage);
            }

            if (!Factuur.IsDigitaleFactuur || !Factuur.HeeftEmailUblBijlage) return false;

            var service = FactuurdossierFileService.Create();
            return service.UblFileExists(Factuur);
        }
        #endregion

        /// <summary>
        /// Opens the invoice browser filtered on this invoice's relation and entity.
        /// </summary>
        protected override void StartFactuurbrowser()
        {
            StartFactuurbrowser(Factuur.Relatie, Factuur.Entiteit);
        }

        /// <summary>
        /// Classic invoices always report no changes. Otherwise base change tracking is combined
        /// with the report definition's and e-mail attachments' own HasChanges flags, and a missing
        /// object counts as unchanged.
        /// </summary>
        public override bool HasChanges()
        {
            if (!Factuur.IsClassicFactuur)
            {
                if (base.HasChanges() ||
                    (Factuur.ReportDefinition?.HasChanges ?? false) ||
                    (Factuur.Emailbijlagen?.HasChanges ?? false))
                {
                    return true;
                }
            }

            return false;
        }

        #region Saving
        /// <summary>
        /// Returning false cancels the save, and classic invoices skip every step. A Concept
        /// invoice with no lines, or with any line whose Aantal is 0, is blocked with a message.
        /// </summary>
        protected override bool OnSaving()
        {
            if (Factuur.IsClassicFactuur) return true;

            var factuurService = new FactuurService(Factuur, DbContext);
            if (Factuur.Status == Factuurstatus.Concept)
            {
                if (Factuur.Factuurregels == null || Factuur.Factuurregels.Count == 0)
                {
                    WindowService.Current.ShowMessageDialog("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nDe factuur bevat geen factuurregels. Dit is niet toegestaan.");
                    return false;
                }

                if (Factuur.Factuurregels.Any(factuurregel => factuurregel.Aantal == 0))
                {
                    WindowService.Current.ShowMessageDialog("Uw wijzigingen kunnen niet opgeslagen worden. \r\n\r\nVoor één of meerdere factuurregels is het veld Aantal gelijk aan 0. Dit is niet toegestaan.");
                    return false;
                }

                // Facturaties with Aantal 0 are removed, after their AantalAfboeken is added to
                // the dagregistratie. ToList takes a copy first, because Remove alters the Local
                // collection during the loop.
                foreach (var facturatie in DbContext.Facturaties.Local.Where(facturatie => facturatie.Aantal == 0).ToList())
                {
                    var dagregistratie = facturatie.Dagregistratie;
                    if (facturatie.AantalAfboeken != 0)
                    {
                        dagregistratie.AantalAfgeboekt += facturatie.AantalAfboeken;
                    }
                    DbContext.Facturaties.Remove(facturatie);
                }

                // Removed entities no longer appear in Local, so only the remaining facturaties
                // add their AantalAfboeken here.
                foreach (var facturatie in DbContext.Facturaties.Local)
                {
                    if (facturatie.AantalAfboeken != 0)
                    {
                        facturatie.Dagregistratie.AantalAfgeboekt += facturatie.AantalAfboeken;
                    }
                }
            }

            // The date check applies only to invoices without an agreement. Yes keeps the date, No
            // sets it to today, and a null result (cancel) aborts the save. The own template is
            // then saved, or deleted when the invoice uses a standard one.
            if (Factuur.Status == Factuurstatus.Gecontracteerd || Factuur.Status == Factuurstatus.Concept)
            {
                var datum = DateTime.Today;
                if (Factuur.Datum != datum && Factuur.AfspraakID == null)
                {
                    var resultaat = WindowService.Current.ShowConfirmationDialog($"De factuurdatum {Factuur.Datum:d} is niet gelijk aan vandaag. \r\n\r\nIs dit juist? \r\n\r\nKies Ja als u de ingestelde factuurdatum wilt behouden.\r\nKies Nee als u de factuurdatum wilt wijzigen naar vandaag.\r\nKies Annuleren als u op het huidige scherm wilt blijven.");
                    if (resultaat == null) return false;
                    if (resultaat == false) Factuur.Datum = datum;
                }

                if (Factuur.ReportDefinition.IsEigenFactuursjabloon)
                {
                    factuurService.SaveEigenSjabloon();
                }
                else
                {
                    factuurService.DeleteEigenSjabloon();
                }
            }

            // Compares statuses by their enum value, so this covers Definitief and any higher
            // value, and only for invoices that are not new. A specification PDF is produced only
            // when HeeftSpecificatie was changed and is now true.
            if ((int)Factuur.Status >= (int)Factuurstatus.Definitief && !Factuur.IsAdded)
            {
                var heeftSpecificatie = DbContext.Entry(Factuur).Property(factuur => factuur.HeeftSpecificatie);
                if (heeftSpecificatie.IsModified && Factuur.HeeftSpecificatie)
                {
                    var data = factuurService.CreatePdfData(isSpecificatie: true);
                    // Without dossier storage the PDF goes into the related Data entity, which is
                    // loaded first if it is not in memory. If no Data exists, nothing is stored.
                    if (!FactuurdossierService.IsFactuurdossier)
                    {
                        if (Factuur.Data == null)
                        {
                            DbContext.Entry(Factuur).Reference(factuur => factuur.Data).Load();
                        }

                        if (Factuur.Data != null)
                        {
                            Factuur.Data.SpecificatiePdfData = data;
                        }
                    }
                    else
                    {
                        FactuurdossierFileService
                            .Create()
                            .WriteSpecificatieFile(Factuur, data);
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Clears the report definition's change flag and raises IsSpecificatieEditable, because
        /// the original values now match the saved state. Changed e-mail attachments are written to
        /// the dossier, then the UBL file is tidied.
        /// </summary>
        protected override void OnSaved()
        {
            if (Factuur?.ReportDefinition != null)
            {
                Factuur.ReportDefinition.HasChanges = false;
            }
            OnPropertyChanged("IsSpecificatieEditable");

            if (Factuur?.Emailbijlagen?.HasChanges ?? false)
            {
                FactuurdossierFileService.Create().UpdateEmailbijlagen(_factuur);
            }

            CleanUpUblFile();
        }
        #endregion

        #region Override parent classes
        /// <summary>
        /// UpdateFactuurId runs before the base reload, so a just-saved new invoice is reloaded by
        /// its ID.
        /// </summary>
        public override void ReloadModel()
        {
            UpdateFactuurId();
            base.ReloadModel();
            CleanUpUblFile();
        }

        private void UpdateFactuurId()
        {
            // Applies only once, for a new invoice that has just received an ID.
            if (_nieuweFactuur && _factuurId == 0 && Factuur != null && Factuur.ID > 0)
            {
                _nieuweFactuur = false;
                _factuurId = Factuur.ID;
            }
        }

        /// <summary>
        /// Deletes the stored UBL file of a Definitief invoice that is no longer digital or no
        /// longer has a UBL attachment. Nothing happens when UBL or dossier storage is off.
        /// </summary>
        private void CleanUpUblFile()
        {
            if (!ApplicationState.Current.IsUblEnabled) return;
            if (!FactuurdossierService.IsFactuurdossier) return;

            if (Factuur.Status == Factuurstatus.Definitief)
            {
                if (!Factuur.IsDigitaleFactuur || !Factuur.HeeftEmailUblBijlage)
                {
                    var service = FactuurdossierFileService.Create();
                    service.DeleteUblFile(_factuur);
                }
            }
        }
        #endregion
    }
}
