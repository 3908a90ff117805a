/*
 * Backs the window where the current relatie's grondslagen and toelichtingen are browsed and
 * edited, grouped into lists per TenBehoeveVanID. LoadData reads the relatie's
 * PmReportSpecificatie rows through a separate context and filters them by bedrijfsklasse and
 * licence. It attaches the remaining rows to the shared DbContext, adds any missing rows, and
 * builds the grouped lists and the PmReportService metadata from
 * DbContext.PmReportSpecificaties.Local. The computed lists and filters read BedrijfstypeID,
 * IsAvailableInPmReport, RapportTypeID and Zoektekst, and property-change handlers rebuild or
 * re-raise them when those settings or a row's text fields change. Commands open edit dialogs that
 * share DbContext and PmReportService, a copy flow moves grondslag settings between relaties, and
 * OnUnloaded deletes rows left empty.
 */
namespace UserInterface.ViewModels
{
    using System;
    using System.Collections.Generic;
    using System.Data.Common;
    using System.Data.Entity;
    using System.Linq;
    using System.Windows.Input;
    using BusinessLogic;
    using BRANODEX;
    using BRANODEX.Configuration;
    using BRANODEX.Domain;
    using BRANODEX.Services;
    using UserInterface.MVVM;

    /// <summary>
    /// DbContext, LoadData, CreateCommands, SaveModel and HasChanges come from WindowViewModel; the
    /// lists, PmReportService and PmReportConfiguratie are only set in LoadData, so nothing reading
    /// them may run before it.
    /// </summary>
    public class PmReportSpecificatiesViewModel : WindowViewModel
    {
        /// <summary>
        /// Created in LoadData over DbContext for the current relatie and handed to every edit
        /// dialog, so this screen and its dialogs share one service; it is null until LoadData has
        /// run.
        /// </summary>
        PmReportService PmReportService;

        /// <summary>
        /// Each of these eight lists is a snapshot built by LoadPmReportSpecificaties from Local
        /// for one or two TenBehoeveVanID values and holds only top-level rows; a reload replaces
        /// the whole list and raises PropertyChanged, so rows added to Local later only show after
        /// the next reload.
        /// </summary>
        public List<PmReportSpecificatie> PmReportSpecificatiesTallano { get => pmReportSpecificatiesTallano; set { pmReportSpecificatiesTallano = value; RaisePropertyChanged("PmReportSpecificatiesTallano"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesPassiva { get => pmReportSpecificatiesPassiva; set { pmReportSpecificatiesPassiva = value; RaisePropertyChanged("PmReportSpecificatiesPassiva"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesWenv { get => pmReportSpecificatiesWenv; set { pmReportSpecificatiesWenv = value; RaisePropertyChanged("PmReportSpecificatiesWenv"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesAlgemeneToelichtingen { get => pmReportSpecificatiesAlgemeneToelichtingen; set { pmReportSpecificatiesAlgemeneToelichtingen = value; RaisePropertyChanged("PmReportSpecificatiesAlgemeneToelichtingen"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesAlgemeneGrondslagen { get => pmReportSpecificatiesAlgemeneGrondslagen; set { pmReportSpecificatiesAlgemeneGrondslagen = value; RaisePropertyChanged("PmReportSpecificatiesAlgemeneGrondslagen"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesVerslagen { get => pmReportSpecificatiesVerslagen; set { pmReportSpecificatiesVerslagen = value; RaisePropertyChanged("PmReportSpecificatiesVerslagen"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesNibov { get => pmReportSpecificatiesNibov; set { pmReportSpecificatiesNibov = value; RaisePropertyChanged("PmReportSpecificatiesNibov"); } }
        public List<PmReportSpecificatie> PmReportSpecificatiesStatutaireBepalingen { get => pmReportSpecificatiesStatutaireBepalingen; set { pmReportSpecificatiesStatutaireBepalingen = value; RaisePropertyChanged("PmReportSpecificatiesStatutaireBepalingen"); } }

        /// <summary>
        /// Has no backing field: every read re-queries Local, so the view refreshes only when
        /// PropertyChanged is raised for this name, which happens after a reload and when a row's
        /// IsTekstvak, IsTekstvakPublicatiestukken or IsTekstvakBanken changes. A row is included
        /// if any of the three flags is set and it passes the bedrijfstype and availability
        /// filters.
        /// </summary>
        public List<PmReportSpecificatie> SelectedPmReportSpecificatiesToelichtingen
            => DbContext.PmReportSpecificaties.Local
                .Where(p => (p.IsTekstvak || p.IsTekstvakPublicatiestukken || p.IsTekstvakBanken)
                        && filterBedrijfstypeIDs(p)
                        && filterIsAvailableInPmReport(p))
                .OrderBy(p => p.TenBehoeveVanID)
                .ThenBy(p => p.VolgordeID)
                .ToList();

        /// <summary>
        /// Like the toelichtingen list but keyed on IsGrondslagAanwezig and the grondslag-specific
        /// availability filter; it is re-raised when a row's IsGrondslag changes and after each
        /// reload.
        /// </summary>
        public List<PmReportSpecificatie> SelectedPmReportSpecificatiesGrondslagen
            => DbContext.PmReportSpecificaties.Local
                .Where(p => p.IsGrondslagAanwezig
                        && filterBedrijfstypeIDs(p)
                        && filterIsGrondslagAvailableInPmReport(p))
                .OrderBy(p => p.TenBehoeveVanID)
                .ThenBy(p => p.VolgordeID)
                .ToList();

        /// <summary>
        /// Excludes TenBehoeveVanID 12 and 13, the groups loaded as Nibov and statutaire
        /// bepalingen, and keeps only rows with a toelichting. A non-empty Zoektekst must occur in
        /// Omschrijving or Onderdeel, ignoring case. Every read re-filters Local, and changes to
        /// RapportTypeID, Zoektekst, BedrijfstypeID and IsAvailableInPmReport raise this name.
        /// </summary>
        public List<PmReportSpecificatie> PmReportSpecificatiesRapportType
            => DbContext.PmReportSpecificaties.Local
                .Where(p => p.TenBehoeveVanID != 12
                        && p.TenBehoeveVanID != 13
                        && p.HasToelichting
                        && filterRapportTypeIDs(p)
                        && filterBedrijfstypeIDs(p) && filterIsAvailableInPmReport(p)
                        && filterIsAvailableInPmReport(p)
                        && (string.IsNullOrEmpty(Zoektekst) || p.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase) ||
                                p.Onderdeel.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
                .OrderBy(p => p.TenBehoeveVanID)
                .ThenBy(p => p.VolgordeID)
                .ToList();

        /// <summary>
        /// Trimmed on set, so surrounding whitespace is dropped; null stays null, which is how
        /// CheckTextLength clears the warning.
        /// </summary>
        public string UserMessage { get => userMessage; set { userMessage = value != null ? value.Trim() : null; RaisePropertyChanged("UserMessage"); } }
        public bool IsTabTallanoSelected { get => isTabTallanoSelected; set { isTabTallanoSelected = value; RaisePropertyChanged("IsTabTallanoSelected"); } }
        /// <summary>
        /// Both titles read PmReportConfiguratie, which LoadData sets and replaces with a fresh
        /// instance when the relatie has no configuration row.
        /// </summary>
        public string TitleNibovKortStatutaireBepalingen => $"{PmReportConfiguratie.SpellingNibovKort} en statutaire bepalingen";
        public string TitleNibovLang => PmReportConfiguratie.SpellingNibovLang;

        public GrondslagType GrondslagType
        {
            get => grondslagType;
            // Setting the type also rewrites WindowTitle and reruns CheckTextLength, because the
            // length check only looks at the grondslag text of the active type.
            set { grondslagType = value; SetWindowsTitle(); CheckTextLength(); RaisePropertyChanged("GrondslagType"); }
        }

        public bool IsBeheerder { get => isBeheerder; set { isBeheerder = value; RaisePropertyChanged("IsBeheerder"); } }
        public int RapportTypeID
        {
            get => rapportTypeID;
            set
            {
                // Equal values return early so the computed list is not re-queried; a real change
                // raises PmReportSpecificatiesRapportType so the bound list re-reads Local with
                // the new filter. Zero turns the rapport type filter off.
                if (value == rapportTypeID)
                    return;
                rapportTypeID = value;
                RaisePropertyChanged("PmReportSpecificatiesRapportType");
                RaisePropertyChanged("RapportTypeID");
            }
        }

        public int BedrijfstypeID
        {
            get => bedrijfstypeID;
            set
            {
                // Only its own name is raised here; the handler added by ListenForEvents(this)
                // reacts to it by rebuilding every list, the metadata and the rapport type view.
                if (value == bedrijfstypeID)
                    return;
                bedrijfstypeID = value;
                RaisePropertyChanged("BedrijfstypeID");
            }
        }

        public bool IsAvailableInPmReport
        {
            get => isAvailableInPmReport;
            set
            {
                // The equality check also stops the user-settings write when nothing changed.
                if (value == isAvailableInPmReport)
                    return;
                isAvailableInPmReport = value;
                // Each real change is stored in user settings right away, and LoadData reads it
                // back when the window opens again.
                UserSettingsService.Current.SaveIsPmReportSpecificatiesAvailableInPmReport(value);
                RaisePropertyChanged("IsAvailableInPmReport");
            }
        }

        /// <summary>
        /// True only when the availability toggle is on and the bedrijfstype is AF;
        /// ListenForEvents(this) re-raises it when either input changes.
        /// </summary>
        public bool IsColumnTypeAvailableInPmReport => IsAvailableInPmReport && BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.AF;

        /// <summary>
        /// A row passes if the toggle is off, the bedrijfstype is WoningCorporatie, or the row
        /// itself is available. Example: toggle on, BedrijfstypeID AF, row IsAvailableInPmReport
        /// false gives false; the same row with the toggle off gives true.
        /// </summary>
        bool filterIsAvailableInPmReport(PmReportSpecificatie p) => !IsAvailableInPmReport || BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.WoningCorporatie || p.IsAvailableInPmReport;
        /// <summary>
        /// Same rule as filterIsAvailableInPmReport but tested on the row's grondslag availability
        /// flag, used only for the selected grondslagen list.
        /// </summary>
        bool filterIsGrondslagAvailableInPmReport(PmReportSpecificatie p) => !IsAvailableInPmReport || BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.WoningCorporatie || p.IsGrondslagAvailableInPmReport;
        /// <summary>
        /// Has no pass-through value: a row whose BedrijfstypeIDs lack the current BedrijfstypeID
        /// is hidden from every list and from the metadata.
        /// </summary>
        bool filterBedrijfstypeIDs(PmReportSpecificatie p) => p.BedrijfstypeIDs.Contains(BedrijfstypeID);
        /// <summary>
        /// RapportTypeID 0 lets every row through; any other value must appear in the row's
        /// RapportTypeIDs.
        /// </summary>
        bool filterRapportTypeIDs(PmReportSpecificatie p) => RapportTypeID == 0 || p.RapportTypeIDs.Contains(RapportTypeID);
        /// <summary>
        /// Set once in the constructor from the SBRWON licence; it chooses the starting
        /// BedrijfstypeID, keeps Wonen-only rows, and adds the TenBehoeveVanID 16 rows.
        /// </summary>
        public bool HasSBRWON { get; } = false;
        /// <summary>
        /// True with SBRWON or any of the six other SBR licences; it is read only in LoadData, as
        /// the inverse default of IsAvailableInPmReport.
        /// </summary>
        bool HasSBR { get; } = false;

        /// <summary>
        /// Starts empty so the search filter is off at first; a change re-raises
        /// PmReportSpecificatiesRapportType so the list is filtered again.
        /// </summary>
        public string Zoektekst { get => zoektekst;
            set { if (value == zoektekst) return; zoektekst = value;
                RaisePropertyChanged("PmReportSpecificatiesRapportType");
                RaisePropertyChanged("Zoektekst");
            } }

        public bool Test { get => false; }

        /// <summary>
        /// Assigned in CreateCommands; the Select commands differ only in which list they pass to
        /// the edit dialog as its parent list.
        /// </summary>
        public ICommand SelectTallanoCommand { get; private set; }
        public ICommand SelectPassivaCommand { get; private set; }
        public ICommand SelectWenvCommand { get; private set; }
        public ICommand SelectAlgemeneGrondslagenCommand { get; private set; }
        public ICommand SelectAlgemeneToelichtingenCommand { get; private set; }
        public ICommand SelectVerslagenCommand { get; private set; }
        public ICommand SelectSelectedGrondslagenCommand { get; private set; }
        public ICommand SelectSelectedToelichtingenCommand { get; private set; }
        public ICommand SelectPmReportSpecificatiesRapportTypeCommand { get; private set; }
        public ICommand OpenPmReportSpecificatiesCommand { get; private set; }
        public ICommand NavigatePmReportSpecificatiesTemplateCommand { get; private set; }
        public ICommand CopyPmReportSpecificatiesCommand { get; private set; }

        /// <summary>
        /// Reads permissions and licences only; data, lists and the service are set later in
        /// LoadData.
        /// </summary>
        public PmReportSpecificatiesViewModel()
        {
            this.WindowTitle = "Grondslagen en toelichtingen";
            this.WindowSubTitle = ApplicationState.Current.Relatie.ToString();
            // Without the write permission the whole window is read-only; IsBeheerder depends on
            // the separate template write permission.
            this.IsReadOnly = !AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PmReportSpecificatiesWrite);
            this.IsBeheerder = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PmReportTemplateSpecificatiesWrite);
            this.HasSBRWON = LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRWON);
            // Short-circuits, so once SBRWON or an earlier licence is valid the remaining licence
            // checks are not made.
            this.HasSBR = HasSBRWON
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRAGO)
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRAHO)
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRAGV)
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRAHV)
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRIGO)
                || LicentieService.Current.HeeftGeldigeLicentie(LicentieID.SBRIHO);
        }

        /// <summary>
        /// The order of steps matters: rows are attached and completed before PmReportService is
        /// built, the service exists before the lists load metadata, and the self-listener is added
        /// last so the settings assigned at the start do not trigger a reload.
        /// </summary>
        protected override void LoadData()
        {
            BedrijfstypeID = HasSBRWON ? 4 : 1;
            // The stored setting wins; with none stored, the toggle defaults to on only when the
            // user has no SBR licence at all.
            IsAvailableInPmReport = UserSettingsService.Current.GetIsPmReportSpecificatiesAvailableInPmReport(!HasSBR);

            var pmReportBasisConfiguratie = DbContext.PmReportBasisConfiguraties.FirstOrDefault(p => p.RelatieID == ApplicationState.Current.Relatie.ID);
            // Only SoortRapport3 "2" gives Fiscaal; a missing basis configuration or any other
            // value gives Commercieel. This setter also updates the title.
            this.GrondslagType = pmReportBasisConfiguratie == null ? GrondslagType.Commercieel : (pmReportBasisConfiguratie.SoortRapport3 == "2" ? GrondslagType.Fiscaal : GrondslagType.Commercieel);

            // SingleOrDefault throws if the relatie has more than one configuration row; with
            // none, a new instance not added to the context is used so the title properties can
            // read it.
            PmReportConfiguratie = DbContext.PmReportConfiguraties.Where(p => p.RelatieID == ApplicationState.Current.Relatie.ID).SingleOrDefault();
            if (PmReportConfiguratie == null)
                PmReportConfiguratie = new PmReportConfiguratie();

            // With automatic change detection off, the many Attach and Add calls below skip a scan
            // of all tracked entities each time; it is switched back on at the end of LoadData.
            DbContext.Configuration.AutoDetectChangesEnabled = false;
            // A second context loads the rows so they can be filtered in memory before any of them
            // reach DbContext.
            using (var dbMetaProviderContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                dbMetaProviderContext.Configuration.AutoDetectChangesEnabled = false;

                var allPmReportSpecificaties = dbMetaProviderContext.PmReportSpecificaties
                    .Where(p => p.RelatieID == ApplicationState.Current.Relatie.ID)
                    .ToList();

                // A null bedrijfsklasse becomes 0, which lets every row through the bedrijfsklasse
                // test.
                var bedrijfsklasseID = ApplicationState.Current.Relatie.Klant.Bedrijfsklasse ?? 0;
                var pmReportSpecificaties = allPmReportSpecificaties
                    .Where(p => (bedrijfsklasseID == 0 || p.BedrijfsklasseIDs.Contains(bedrijfsklasseID))
                             && (HasSBRWON || !p.IsWonenOnly)
                    )
                    .ToList();

                foreach(var pmReportSpecificatie in pmReportSpecificaties)
                {
                    // An entity can be tracked by only one context, so each row is detached from
                    // the loading context before DbContext attaches it as unchanged; rows filtered
                    // out never appear in Local and are left alone by this screen.
                    dbMetaProviderContext.Entry(pmReportSpecificatie).State = EntityState.Detached;
                    DbContext.PmReportSpecificaties.Attach(pmReportSpecificatie);
                }
            }
            DbContext.Omzetgroepen.Where(o => o.RelatieID == ApplicationState.Current.Relatie.ID).Load();

            // Runs after the attach so only combinations missing from Local are added as new rows.
            CheckPmReportSpecificaties();
            this.PmReportService = new PmReportService(DbContext, ApplicationState.Current.Relatie.ID, true);
            
            // Needs PmReportService, since it calls LoadMetadata.
            LoadPmReportSpecificaties();

            // Subscribes to every row in Local, the rows added by CheckPmReportSpecificaties
            // included.
            DbContext.PmReportSpecificaties.Local.ToList().ForEach(p => ListenForEvents(p));
            CheckTextLength();

            // When the relatie has no row selected as toelichting or grondslag, the Tallano tab is
            // opened.
            if (SelectedPmReportSpecificatiesToelichtingen.Count == 0 && SelectedPmReportSpecificatiesGrondslagen.Count == 0)
                IsTabTallanoSelected = true;

            DbContext.Configuration.AutoDetectChangesEnabled = true;
            ListenForEvents(this);
            base.LoadData();
        }

        protected override void OnLoaded()
        {
            // Saves as soon as the window has loaded, before any user edit.
            SaveModel();
        }

        /// <summary>
        /// Each call pairs a group's EindSubId with the TenBehoeveVanID that
        /// LoadPmReportSpecificaties reads, for example EindSubIdTallano with 8 and EindSubIdNibov
        /// with 12.
        /// </summary>
        private void CheckPmReportSpecificaties()
        {
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdIva, 4);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdMva, 5);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdRekeningCouranten, 6);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdRekeningCouranten, 7);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdTallano, 8);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdPassiva, 9);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdWenv, 10);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdAlgemeneToelichtingen, 11);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdNibov, 12);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdStatutaireBepalingen, 13);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdAlgemeneGrondslagen, 14);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdVerslagen, 15);

            // New only for SBR (WON)
            if (HasSBRWON)
            {
                CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdWenvWonen, 16);
            }
        }

        /// <summary>
        /// Makes sure a row exists for every SubID from 1 to eindSubID for this TenBehoeveVanID.
        /// Example: eindSubID 3 with only SubID 2 in Local makes SubIDs 1 and 3 candidates, and
        /// each is added if it passes the bedrijfsklasse and Wonen checks.
        /// </summary>
        private void CreatePmReportSpecificaties(short eindSubID, short tenBehoeveVanID)
        {
            for (short i = 1; i <= eindSubID; i++)
            {
                // Only Local is checked, so the test sees exactly the rows attached in LoadData
                // plus rows added earlier in this pass.
                if (!DbContext.PmReportSpecificaties.Local.Any(p => p.SubID == i && p.TenBehoeveVanID == tenBehoeveVanID))
                {
                    var pmReportSpecificatie = new PmReportSpecificatie
                    {
                        RelatieID = ApplicationState.Current.Relatie.ID,
                        SubID = i,
                        TenBehoeveVanID = tenBehoeveVanID
                    };

                    var bedrijfsklasseID = ApplicationState.Current.Relatie.Klant.Bedrijfsklasse ?? 0;
                    // BedrijfsklasseIDs, IsWonenOnly, HasGrondslag and IsKeuzeGrondslag are read
                    // off the new entity, which holds only RelatieID, SubID and TenBehoeveVanID at
                    // this point.
                    if ((bedrijfsklasseID == 0) || (pmReportSpecificatie.BedrijfsklasseIDs.Contains(bedrijfsklasseID)))
                    {
                        // Without the SBRWON licence, Wonen-only rows are never created; the loop
                        // moves on to the next SubID.
                        if (!HasSBRWON && pmReportSpecificatie.IsWonenOnly)
                            continue;

                        if (pmReportSpecificatie.HasGrondslag && pmReportSpecificatie.IsKeuzeGrondslag)
                        {
                            // Queries the database for a row with SjabloonID 1, no RelatieID and
                            // the same SubID and TenBehoeveVanID; IsGrondslag becomes true only if
                            // such a row has it set, and false when none exists.
                            pmReportSpecificatie.IsGrondslag = DbContext.PmReportSpecificaties
                                .Any(p => p.SjabloonID == 1 && p.RelatieID == null && p.SubID == i && p.TenBehoeveVanID == tenBehoeveVanID && p.IsGrondslag == true);
                        }

                        DbContext.PmReportSpecificaties.Add(pmReportSpecificatie);
                    }
                }
            }
        }

        /// <summary>
        /// Rebuilds all group lists and the service metadata from Local; it runs on load and again
        /// whenever BedrijfstypeID or IsAvailableInPmReport changes.
        /// </summary>
        private void LoadPmReportSpecificaties()
        {
            PmReportSpecificatiesTallano = GetPmReportSpecificaties(8);
            PmReportSpecificatiesPassiva = GetPmReportSpecificaties(9);
            // Groups 10 and 16 share one list; the descending order puts all 16 rows first.
            // Example: rows (10, Volgorde 1), (16, Volgorde 2), (16, Volgorde 1) come out as 16/1,
            // 16/2, 10/1.
            PmReportSpecificatiesWenv = GetPmReportSpecificaties(new short[] { 10, 16 }, isOrderByDescending: true);
            PmReportSpecificatiesAlgemeneToelichtingen = GetPmReportSpecificaties(11);
            PmReportSpecificatiesNibov = GetPmReportSpecificaties(12);
            PmReportSpecificatiesStatutaireBepalingen = GetPmReportSpecificaties(13);
            PmReportSpecificatiesAlgemeneGrondslagen = GetPmReportSpecificaties(14);
            PmReportSpecificatiesVerslagen = GetPmReportSpecificaties(15);

            // The metadata covers every group except 12 and 13, under the same bedrijfstype and
            // availability filters as the lists.
            PmReportService.LoadMetadata(DbContext.PmReportSpecificaties.Local
                .Where(p => p.TenBehoeveVanID != 12 && p.TenBehoeveVanID != 13
                && filterBedrijfstypeIDs(p)
                && filterIsAvailableInPmReport(p))
                .ToList());

            // The two computed lists have no setters, so they are raised by hand here to re-read
            // Local.
            RaisePropertyChanged("SelectedPmReportSpecificatiesToelichtingen");
            RaisePropertyChanged("SelectedPmReportSpecificatiesGrondslagen");
        }

        protected override void CreateCommands()
        {
            SelectTallanoCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesTallano);
            });

            SelectPassivaCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesPassiva);
            });

            SelectWenvCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesWenv);
            });

            SelectAlgemeneGrondslagenCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesAlgemeneGrondslagen);
            });

            SelectAlgemeneToelichtingenCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesAlgemeneToelichtingen);
            });

            SelectVerslagenCommand = new RelayCommand(param =>
            {
                Select(param as PmReportSpecificatie, PmReportSpecificatiesVerslagen);
            });

            // These lists are computed when the command runs, so the dialog gets a fresh snapshot
            // of the current filter.
            SelectSelectedGrondslagenCommand = new RelayCommand(param => Select(param as PmReportSpecificatie, SelectedPmReportSpecificatiesGrondslagen));
            SelectSelectedToelichtingenCommand = new RelayCommand(param => Select(param as PmReportSpecificatie, SelectedPmReportSpecificatiesToelichtingen));
            SelectPmReportSpecificatiesRapportTypeCommand = new RelayCommand(param => Select(param as PmReportSpecificatie, PmReportSpecificatiesRapportType));
            OpenPmReportSpecificatiesCommand = new RelayCommand(param => OpenPmReportSpecificaties(param as PmReportSpecificatie));
            NavigatePmReportSpecificatiesTemplateCommand = new RelayCommand(param =>
            {
                // The template window starts from this screen's current BedrijfstypeID and
                // availability toggle.
                Navigate(new PmReportSpecificatiesTemplateViewModel(BedrijfstypeID, IsAvailableInPmReport));
            }, param => AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.PmReportTemplateSpecificatiesWrite));

            // The parameter comes from the view and is converted to bool, where true means
            // multi-select. The command is disabled while DbContext has unsaved changes.
            CopyPmReportSpecificatiesCommand = new RelayCommand(param => OpenPmReportSpecificatiesRelatieSelect(Convert.ToBoolean(param)),
                param => !HasChanges());
        }

        /// <summary>
        /// Uses its own context, so it works only on saved data and leaves DbContext alone. It
        /// loads the relatie's rows whose text, title, percentage and insured value fields are all
        /// empty or off, and deletes the ones without a grondslag.
        /// </summary>
        public void OnUnloaded()
        {
            using (var dbVerwijderContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                dbVerwijderContext.PmReportSpecificaties
                    .Where(p => p.RelatieID == ApplicationState.Current.Relatie.ID
                        && p.Tekstvak == null && p.TekstvakEngels == null && p.IsTekstvak == false && p.IsTekstvakPublicatiestukken == false && p.IsTekstvakBanken == false
                        && p.Afschrijvingspercentage == null && p.VerzekerdeWaarde == null
                        && p.Titel == null && p.TitelEngels == null)
                        .Load();

                // ToList copies the matches first, because removing from Local while enumerating
                // it directly would change the collection during iteration.
                dbVerwijderContext.PmReportSpecificaties.Local.Where(p => !p.HasGrondslag).ToList()
                    .ForEach(p => dbVerwijderContext.PmReportSpecificaties.Local.Remove(p));

                dbVerwijderContext.Save();
            }
        }

        /// <summary>
        /// The edit dialog shares DbContext and PmReportService, so its edits land in the same
        /// tracked rows that this screen's lists show.
        /// </summary>
        void Select(PmReportSpecificatie pmReportSpecificatie, List<PmReportSpecificatie> parentPmReportSpecificaties)
        {
            var editViewModel = new PmReportSpecificatieEditViewModel(pmReportSpecificatie, DbContext, PmReportService, GrondslagType, parentPmReportSpecificaties, BedrijfstypeID, IsAvailableInPmReport);
            WindowService.Current.ShowDialog(editViewModel);
        }

        /// <summary>
        /// Opens the edit dialog for a row, sharing the same context, service, grondslag type and
        /// filters.
        /// </summary>
        void OpenPmReportSpecificaties(PmReportSpecificatie pmReportSpecificatie)
        {
            var dialogViewModel = new PmReportSpecificatiesEditViewModel(pmReportSpecificatie, DbContext, PmReportService, GrondslagType, BedrijfstypeID, IsAvailableInPmReport);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PmReportSpecificatiesEditViewModel;
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        List<PmReportSpecificatie> GetPmReportSpecificaties(short tenBehoeveVanID) => GetPmReportSpecificaties(new short[] { tenBehoeveVanID });

        /// <summary>
        /// Returns only top-level rows, whose Parent tuple has both items empty, sorted by
        /// TenBehoeveVanID and then VolgordeID, or with TenBehoeveVanID descending when asked.
        /// </summary>
        List<PmReportSpecificatie> GetPmReportSpecificaties(short[] tenBehoeveVanIDs, bool isOrderByDescending = false)
        {
            var pmReportSpecificaties = DbContext.PmReportSpecificaties.Local
                .Where(p => tenBehoeveVanIDs.Contains(p.TenBehoeveVanID)
                        && !p.Parent.Item1.HasValue && !p.Parent.Item2.HasValue
                        && filterBedrijfstypeIDs(p)
                        && filterIsAvailableInPmReport(p));

            if (isOrderByDescending)
                return pmReportSpecificaties.OrderByDescending(p => p.TenBehoeveVanID).ThenBy(p => p.VolgordeID).ToList();

            return pmReportSpecificaties.OrderBy(p => p.TenBehoeveVanID).ThenBy(p => p.VolgordeID).ToList();
        }

        void OpenPmReportSpecificatiesRelatieSelect(bool isMultiSelect)
        {
            List<Relatie> relaties;
            // Multi-select lists every klant relatie except the current one, as copy targets.
            // Single-select lists only relaties holding at least one row with TenBehoeveVanID 14,
            // as a copy source, and includes those rows. AsNoTracking keeps these relaties out of
            // DbContext's tracking.
            if (isMultiSelect)
                relaties = DbContext.Relaties.AsNoTracking()
                    .Where(RelatieService.CreateRelatieTypeFilter(RelatieType.Klant, true)).Where(r => r.ID != ApplicationState.Current.Relatie.ID)
                    .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                    .Include(r => r.Klant)
                    .Include(r => r.Klant.Klantgroep)
                    .Include(r => r.Klant.Rechtsvorm)
                    .OrderBy(r => r.Zoekcode).ToList();
            else
                relaties = DbContext.Relaties.AsNoTracking()
                    .Where(RelatieService.CreateRelatieTypeFilter(RelatieType.Klant, true)).Where(r => r.ID != ApplicationState.Current.Relatie.ID && r.Klant.PmReportSpecificaties.Any(p => p.TenBehoeveVanID == 14))
                    .Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
                    .Include(r => r.Klant)
                    .Include(r => r.Klant.Klantgroep)
                    .Include(r => r.Klant.Rechtsvorm)
                    .Include(r => r.Klant.PmReportSpecificaties)
                    .OrderBy(r => r.Zoekcode).ToList();

            // The copy runs inside the DialogConfirmed handler, so closing the dialog without
            // confirming copies nothing.
            var dialogViewModel = new PmReportSpecificatiesRelatieSelectViewModel(relaties, isMultiSelect);
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as PmReportSpecificatiesRelatieSelectViewModel;
                if (isMultiSelect)
                {
                    // No selection, or a null list, ends the handler without asking anything.
                    if (dialogViewModel.FilteredRelaties == null || dialogViewModel.FilteredRelaties.Count(r => r.IsSelected) == 0)
                        return;

                    // In multi-select the source is the current relatie, so the ID check below is
                    // false and the copy uses a new context.
                    var sourceRelatie = ApplicationState.Current.Relatie;
                    var targetRelaties = dialogViewModel.FilteredRelaties.Where(r => r.IsSelected).ToList();

                    // The message names the single target, or gives the count when more than one
                    // relatie is selected, for example "de 3 geselecteerde relaties".
                    string confirmationMessage = $"U staat op het punt om de grondslagen (commercieel en fiscaal) van {sourceRelatie.Naam} te kopiëren naar {(targetRelaties.Count > 1 ? "de " + targetRelaties.Count.ToString() + " geselecteerde relaties" : targetRelaties.FirstOrDefault().Naam)}. \r\n\r\nBestaande grondslagen bij deze relatie(s) worden mogelijk overschreven. Alle aanwezige toelichtingen blijven uiteraard behouden.\r\n\r\nWilt u alles één op één kopiëren?\r\n\r\nZo ja, dan worden ook de keuzes 'Afwijkende grondslag', 'Grondslag opnemen' en 'Afwijkende omschrijving' ongedaan gemaakt, indien betreffende keuzes bij {sourceRelatie.Naam} uit staan. Teksten van grondslagen blijven dan echter op de achtergrond behouden. \r\n\r\nZo nee, dan blijven deze keuzes en teksten behouden. Teksten worden dan alleen overschreven indien deze keuzes bij {sourceRelatie.Naam} ook aan staan.";
                    var confirmationResult = WindowService.Current.ShowConfirmationDialog(confirmationMessage);
                    // A null answer cancels; true means a full copy and false a partial copy.
                    if (confirmationResult == null)
                        return;

                    bool isFullCopy = confirmationResult.Value;

                    if (sourceRelatie.ID != ApplicationState.Current.Relatie.ID)
                        CopyPmReportSpecificaties(DbContext, sourceRelatie, targetRelaties, isFullCopy);
                    else
                    {
                        using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                        {
                            CopyPmReportSpecificaties(dbContext, sourceRelatie, targetRelaties, isFullCopy);
                        }
                    }
                }
                else
                {
                    if (dialogViewModel.CurrentRelatie == null)
                        return;

                    // In single-select the chosen relatie is the source and the current relatie is
                    // the only target; the selection list excludes the current ID, so the copy
                    // runs in DbContext and its tracked rows are updated in place.
                    var sourceRelatie = dialogViewModel.CurrentRelatie;
                    var targetRelaties = new List<Relatie> { ApplicationState.Current.Relatie };

                    string confirmationMessage = $"U staat op het punt om de grondslagen (commercieel en fiscaal) over te nemen van de geselecteerde relatie {sourceRelatie.Naam}.\r\n\r\nBestaande grondslagen van {ApplicationState.Current.Relatie.Naam} worden mogelijk overschreven. Alle aanwezige toelichtingen blijven uiteraard behouden.\r\n\r\nWilt u alles één op één overnemen?\r\n\r\nZo ja, dan worden ook de keuzes 'Afwijkende grondslag' en i.v.t. 'Grondslag opnemen' en 'Afwijkende omschrijving' ongedaan gemaakt, indien betreffende keuzes bij {sourceRelatie.Naam} uit staan. Teksten van grondslagen blijven dan echter op de achtergrond behouden. \r\n\r\nZo nee, dan blijven deze keuzes en teksten behouden. Teksten worden dan alleen overschreven indien deze keuzes bij {sourceRelatie.Naam} ook aan staan.";
                    var confirmationResult = WindowService.Current.ShowConfirmationDialog(confirmationMessage);
                    if (confirmationResult == null)
                        return;

                    bool isFullCopy = confirmationResult.Value;

                    if (sourceRelatie.ID != ApplicationState.Current.Relatie.ID)
                        CopyPmReportSpecificaties(DbContext, sourceRelatie, targetRelaties, isFullCopy);
                    else
                    {
                        using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                        {
                            CopyPmReportSpecificaties(dbContext, sourceRelatie, targetRelaties, isFullCopy);
                        }
                    }
                }
            };

            WindowService.Current.ShowDialog(dialogViewModel);
        }

        /// <summary>
        /// Copies the grondslag choices of every source row that has a grondslag onto each target,
        /// creating missing target rows and saving once at the end. A choice set in the source
        /// always wins; a choice not set in the source clears the target only on a full copy.
        /// </summary>
        static void CopyPmReportSpecificaties(Entities dbContext, Relatie sourceRelatie, List<Relatie> targetRelaties, bool isFullCopy)
        {
            // User input stays off for the whole copy, and the finally block turns it back on even
            // when the save throws.
            WindowService.Current.DisableUserInput();
            try
            {
            // The source rows are read without tracking and filtered on HasGrondslag in memory.
            List<PmReportSpecificatie> sourcePmReportSpecificaties = dbContext.PmReportSpecificaties.AsNoTracking()
                .Where(p => p.RelatieID == sourceRelatie.ID).ToList();

            sourcePmReportSpecificaties = sourcePmReportSpecificaties.Where(p => p.HasGrondslag).ToList();

            foreach (var targetRelatie in targetRelaties)
            {
                int targetRelatieID = targetRelatie.ID;

                foreach (var sourcePmReportSpecificatie in sourcePmReportSpecificaties)
                {
                    short subID = sourcePmReportSpecificatie.SubID;
                    short tenBehoeveVanID = sourcePmReportSpecificatie.TenBehoeveVanID;
                    bool sourceHasTitel = sourcePmReportSpecificatie.HasTitel;
                    bool sourceIsKeuzeGrondslag = sourcePmReportSpecificatie.IsKeuzeGrondslag;

                    // This query goes to the database; when dbContext is the screen's DbContext, a
                    // row it already tracks comes back as that same instance, so the open screen
                    // sees the change.
                    var targetPmReportSpecificatie = dbContext.PmReportSpecificaties
                        .FirstOrDefault(p => p.RelatieID == targetRelatieID && p.SubID == subID && p.TenBehoeveVanID == tenBehoeveVanID);
                    if (targetPmReportSpecificatie == null)
                    {
                        targetPmReportSpecificatie = new PmReportSpecificatie
                        {
                            RelatieID = targetRelatieID,
                            SubID = subID,
                            TenBehoeveVanID = tenBehoeveVanID
                        };
                        dbContext.PmReportSpecificaties.Add(targetPmReportSpecificatie);
                    }

                    // Example: a source without a deviating grondslag leaves a target's deviating
                    // grondslag on in a partial copy and clears the flag in a full copy; in both
                    // cases the target's grondslag texts stay as they are.
                    if (sourcePmReportSpecificatie.IsGrondslagAfwijkend)
                    {
                        targetPmReportSpecificatie.IsGrondslagAfwijkend = true;
                        targetPmReportSpecificatie.GrondslagCommercieel = sourcePmReportSpecificatie.GrondslagCommercieel;
                        targetPmReportSpecificatie.GrondslagFiscaal = sourcePmReportSpecificatie.GrondslagFiscaal;
                    }
                    else if (targetPmReportSpecificatie.IsGrondslagAfwijkend && isFullCopy)
                    {
                        targetPmReportSpecificatie.IsGrondslagAfwijkend = false;
                    }

                    // Only for rows with a title: a source title overwrites the target's, and a
                    // missing source title clears the target's only on a full copy.
                    if (sourceHasTitel)
                    {
                        if (sourcePmReportSpecificatie.Titel != null)
                            targetPmReportSpecificatie.Titel = sourcePmReportSpecificatie.Titel;
                        else if (targetPmReportSpecificatie.Titel != null && isFullCopy)
                            targetPmReportSpecificatie.Titel = null;
                    }

                    // Only for rows where the grondslag is a choice: source on turns the target
                    // on, and source off turns it off only on a full copy.
                    if (sourceIsKeuzeGrondslag)
                    {
                        if (sourcePmReportSpecificatie.IsGrondslag)
                            targetPmReportSpecificatie.IsGrondslag = true;
                        else if (targetPmReportSpecificatie.IsGrondslag && isFullCopy)
                            targetPmReportSpecificatie.IsGrondslag = false;
                    }
                }
            }

            // A single save covers all targets. Input is disabled until the save is done. If the
            // save throws, input is still re-enabled.
            dbContext.Save();
            }
            finally
            {
                WindowService.Current.EnableUserInput();
            }
        }

        /// <summary>
        /// Registered once, at the end of LoadData. BedrijfstypeID and IsAvailableInPmReport
        /// changes rebuild all lists and the metadata, then re-raise the rapport type list and the
        /// column flag.
        /// </summary>
        void ListenForEvents(PmReportSpecificatiesViewModel pmReportSpecificatiesViewModel)
        {
            pmReportSpecificatiesViewModel.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    case "BedrijfstypeID":
                    case "IsAvailableInPmReport":
                        LoadPmReportSpecificaties();
                        RaisePropertyChanged("PmReportSpecificatiesRapportType");
                        RaisePropertyChanged("IsColumnTypeAvailableInPmReport");
                        break;
                }
            };
        }

        /// <summary>
        /// Hooks one row: text and grondslag edits recheck the length warning, selection flag
        /// changes re-raise the matching computed list, and a title change asks the service to
        /// reload the row's Omschrijving.
        /// </summary>
        void ListenForEvents(PmReportSpecificatie pmReportSpecificatie)
        {
            pmReportSpecificatie.PropertyChanged += (sender, e) =>
            {
                switch (e.PropertyName)
                {
                    case "Tekstvak":
                        CheckTextLength();
                        break;
                    case "IsTekstvak":
                    case "IsTekstvakPublicatiestukken":
                    case "IsTekstvakBanken":
                        CheckTextLength();
                        RaisePropertyChanged("SelectedPmReportSpecificatiesToelichtingen");

                        break;
                    case "GrondslagFiscaal":
                    case "IsGrondslagAfwijkend":
                    case "GrondslagCommercieel":
                        CheckTextLength();
                        break;
                    case "IsGrondslag":
                        CheckTextLength();
                        RaisePropertyChanged("SelectedPmReportSpecificatiesGrondslagen");

                        break;
                    case "Titel":
                        // Update Omschrijving
                        PmReportService.ReloadOmschrijving(pmReportSpecificatie);
                        break;
                }
            };
        }

        /// <summary>
        /// Clears the warning first, so it disappears once no text is too long. Every Tekstvak is
        /// checked, but only the grondslag text of the active GrondslagType; under Fiscaal, an
        /// overlong commercial grondslag raises no warning.
        /// </summary>
        private void CheckTextLength()
        {
            this.UserMessage = null;

            if (DbContext.PmReportSpecificaties.Local.Any(p => p.HasInvalidTekstvakLength)
                || DbContext.PmReportSpecificaties.Local.Any(p => (this.GrondslagType == GrondslagType.Commercieel && p.HasInvalidGrondslagCommercieelLength) || (this.GrondslagType == GrondslagType.Fiscaal && p.HasInvalidGrondslagFiscaalLength)))
            {
                this.UserMessage = "Let op: één of meedere tekstvakken bevat(ten) meer dan 2400 tekens. \r\nIn BRANODEX-Report wordt mogelijk niet alle tekst overgenomen. Dit heeft te maken met een beperking van het aantal tekens per cel binnen Excel. U krijgt hier ook een melding van binnen BRANODEX-Report.";
            }
        }

        private void SetWindowsTitle()
        {
            // Fiscaal gives "fiscale" and any other type gives "commerciële", replacing the title
            // set in the constructor.
            this.WindowTitle = $"Toelichtingen en {(this.GrondslagType == GrondslagType.Fiscaal ? "fiscale" : "commerciële")} grondslagen";
        }

        /// <summary>
        /// Backing fields of the eight group lists, each replaced as a whole by
        /// LoadPmReportSpecificaties.
        /// </summary>
        List<PmReportSpecificatie> pmReportSpecificatiesTallano;
        List<PmReportSpecificatie> pmReportSpecificatiesPassiva;
        List<PmReportSpecificatie> pmReportSpecificatiesWenv;
        List<PmReportSpecificatie> pmReportSpecificatiesAlgemeneToelichtingen;
        List<PmReportSpecificatie> pmReportSpecificatiesAlgemeneGrondslagen;
        List<PmReportSpecificatie> pmReportSpecificatiesVerslagen;
        List<PmReportSpecificatie> pmReportSpecificatiesNibov;
        List<PmReportSpecificatie> pmReportSpecificatiesStatutaireBepalingen;

        string userMessage;
        bool isTabTallanoSelected;
        GrondslagType grondslagType;
        bool isBeheerder;
        int rapportTypeID;
        int bedrijfstypeID;
        bool isAvailableInPmReport;

        /// <summary>
        /// Starts empty rather than null; either way the rapport type list applies no text filter.
        /// </summary>
        string zoektekst = "";

        /// <summary>
        /// Set in LoadData, either to the relatie's stored configuration or to a new instance that
        /// the context does not track.
        /// </summary>
        PmReportConfiguratie PmReportConfiguratie;
    }
}
