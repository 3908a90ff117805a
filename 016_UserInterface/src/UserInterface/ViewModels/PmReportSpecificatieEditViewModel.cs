/*
 * Edits one report specification line in a dialog and lets the user walk through its siblings or
 * open its children. Assigning PmReportSpecificatie resets the title and reloads two levels of
 * children through the report service, filtered by company type and report availability. A
 * separate SBR specifications view model is created on first need and then reused by swapping its
 * type. Child lines open in nested dialogs of this same class, which get the current line's
 * children as their navigation list.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class PmReportSpecificatieEditViewModel : DialogViewModel
    {
        private Entities ParentDbContext;

        private List<PmReportSpecificatie> parentPmReportSpecificaties;

        private PmReportSpecificatie pmReportSpecificatie;

        private SbrSpecificatiesViewModel sbrSpecificatiesViewModel;

        public string GrondslagTitel { get; set; }

        /// <summary>
        /// Read-only and set in the constructor; the specification setter depends on it.
        /// </summary>
        private PmReportService PmReportService { get; }

        public PmReportSpecificatie PmReportSpecificatie
        {
            get => pmReportSpecificatie;
            set
            {
                pmReportSpecificatie = value;
                if (pmReportSpecificatie != null)
                {
                    SetWindowsTitle();
                    // reset PmReportSpecificaties, because it might be obsolete
                    PmReportSpecificatie.PmReportSpecificaties = PmReportService.GetChildren(PmReportSpecificatie, BedrijfstypeID, IsAvailableInPmReport);
                    PmReportSpecificatie.PmReportSpecificaties.ForEach(p => p.PmReportSpecificaties = PmReportService.GetChildren(p, BedrijfstypeID, IsAvailableInPmReport));
                }

                // HasGrondslag and IsSbrSpecificatiesVisible derive from the current line, so the
                // view must re-evaluate them on every switch.
                RaisePropertyChanged("HasGrondslag");
                RaisePropertyChanged("IsSbrSpecificatiesVisible");
                RaisePropertyChanged("PmReportSpecificatie");
            }
        }

        public GrondslagType GrondslagType { get; }

        public SbrSpecificatiesViewModel SbrSpecificatiesViewModel
        {
            get => sbrSpecificatiesViewModel;
            set
            {
                sbrSpecificatiesViewModel = value;
                RaisePropertyChanged("SbrSpecificatiesViewModel");
            }
        }

        public string TitelSbrSpecificaties
        {
            get
            {
                // Null until an SBR view model exists with a type, so the view can hide the
                // heading.
                if (SbrSpecificatiesViewModel == null || !SbrSpecificatiesViewModel.TypeID.HasValue) return null;

                return SbrSpecificatie.GetEigenschappen(SbrSpecificatiesViewModel.TypeID.Value).Type;
            }
        }

        public int BedrijfstypeID { get; }

        private bool IsAvailableInPmReport { get; }

        /// <summary>
        /// True only when the line is available in the BRANODEX report and BedrijfstypeID is 1;
        /// IsSbrSpecificatiesVisible repeats the same test.
        /// </summary>
        public bool IsColumnTypeAvailableInPmReport => IsAvailableInPmReport && BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.AF;

        /// <summary>
        /// In column mode the basis also has to be available in the BRANODEX report; otherwise
        /// HasGrondslag alone decides.
        /// </summary>
        public bool HasGrondslag => PmReportSpecificatie != null && PmReportSpecificatie.HasGrondslag && (!IsColumnTypeAvailableInPmReport || PmReportSpecificatie.IsGrondslagAvailableInPmReport);

        /// <summary>
        /// Column mode and SBR specifications exclude each other: for example, a line with SBR
        /// specifications in column mode for company type AF stays hidden here.
        /// </summary>
        public bool IsSbrSpecificatiesVisible => (PmReportSpecificatie != null && PmReportSpecificatie.HasSbrSpecificaties)
            && !(IsAvailableInPmReport && BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.AF);

        public ICommand SelectPmReportSpecificatieCommand { get; private set; }

        public ICommand OpenPmReportSpecificatiesCommand { get; private set; }

        public ICommand ClearTitelCommand { get; private set; }

        public ICommand VorigeCommand { get; private set; }

        public ICommand VolgendeCommand { get; private set; }

        public PmReportSpecificatieEditViewModel(PmReportSpecificatie pmReportSpecificatie, Entities parentDbContext, PmReportService pmReportService, GrondslagType grondslagType
            , List<PmReportSpecificatie> parentPmReportSpecificaties, int bedrijfstypeID, bool isAvailableInPmReport)
        {
            // These values and the service are set before the specification because its setter
            // reads all of them while loading children.
            BedrijfstypeID = bedrijfstypeID;
            IsAvailableInPmReport = isAvailableInPmReport;
            ParentDbContext = parentDbContext;

            PmReportService = pmReportService;
            PmReportSpecificatie = pmReportSpecificatie;

            this.parentPmReportSpecificaties = parentPmReportSpecificaties;
            GrondslagType = grondslagType;
            // Any type other than Commercieel yields the fiscal title.
            GrondslagTitel = "Grondslag " + (GrondslagType == GrondslagType.Commercieel ? "commercieel" : "fiscaal");

            IsOkCancel = false;
            InitialWidth = 950;
            InitialHeight = 700;
        }

        protected override void LoadData()
        {
            // The SBR view model is prepared before the base class loads, so it is in place when
            // the view binds.
            LoadSbrSpecificaties();

            base.LoadData();
        }

        protected override void CreateCommands()
        {
            SelectPmReportSpecificatieCommand = new RelayCommand(param => SelectPmReportSpecificatie(param as PmReportSpecificatie));

            OpenPmReportSpecificatiesCommand = new RelayCommand(param => OpenPmReportSpecificaties(param as PmReportSpecificatie));

            // Enabled only while a title is set; clearing it lets the description and subcodes
            // form the window title again.
            ClearTitelCommand = new RelayCommand(param => ClearTitel(), (param) => PmReportSpecificatie.Titel != null);

            // Enable checks compare IDs, while LoadVorige and LoadVolgende find the position by
            // IndexOf, so the current line must be an entry of the parent list.
            VorigeCommand = new RelayCommand(param => LoadVorige(), param => parentPmReportSpecificaties != null && PmReportSpecificatie.ID != parentPmReportSpecificaties.First().ID);
            VolgendeCommand = new RelayCommand(param => LoadVolgende(), param => parentPmReportSpecificaties != null && PmReportSpecificatie.ID != parentPmReportSpecificaties.Last().ID);
        }

        private void SelectPmReportSpecificatie(PmReportSpecificatie pmReportSpecificatie)
        {
            // The nested dialog navigates among the current line's children, which the setter
            // loaded earlier.
            var subRapportageViewModel = new PmReportSpecificatieEditViewModel(pmReportSpecificatie, ParentDbContext, PmReportService, GrondslagType, PmReportSpecificatie.PmReportSpecificaties, BedrijfstypeID, IsAvailableInPmReport);
            WindowService.Current.ShowDialog(subRapportageViewModel);
        }

        private void OpenPmReportSpecificaties(PmReportSpecificatie pmReportSpecificatie)
        {
            var subRapportageViewModel = new PmReportSpecificatiesEditViewModel(pmReportSpecificatie, ParentDbContext, PmReportService, GrondslagType, BedrijfstypeID, IsAvailableInPmReport);
            subRapportageViewModel.DialogConfirmed += new EventHandler((sender, e) =>
            {
                subRapportageViewModel = sender as PmReportSpecificatiesEditViewModel;
            });
            WindowService.Current.ShowDialog(subRapportageViewModel);
        }

        private void LoadVorige()
        {
            // The setter reloads children and the title first; then the SBR view model is switched
            // to the new line's type.
            PmReportSpecificatie = parentPmReportSpecificaties[parentPmReportSpecificaties.IndexOf(PmReportSpecificatie) - 1];
            LoadSbrSpecificaties();
        }

        private void LoadVolgende()
        {
            PmReportSpecificatie = parentPmReportSpecificaties[parentPmReportSpecificaties.IndexOf(PmReportSpecificatie) + 1];
            LoadSbrSpecificaties();
        }

        private void ClearTitel()
        {
            PmReportSpecificatie.Titel = null;
            SetWindowsTitle();
        }

        private void SetWindowsTitle()
        {
            // Example: description Omzet with subcodes 1 and 2 gives "Omzet (subcode 1, 2)"; with
            // no subcodes the title is just "Omzet".
            string subcode = PmReportSpecificatie.Subcodes.Count() == 0 ? "" : string.Format(" (subcode {0})", string.Join(", ", PmReportSpecificatie.Subcodes));
            WindowTitle = string.Format("{0}{1}", PmReportSpecificatie.Omschrijving, subcode);
        }

        private void LoadSbrSpecificaties()
        {
            var typeID = PmReportSpecificatie.SbrSpecificatieTypeID;
            // Without a type the existing SBR view model keeps its previous type, so the panel is
            // not cleared here.
            if (typeID == null) return;

            if (SbrSpecificatiesViewModel == null)
            {
                // Created once and active from the start; later lines only change its TypeID, so
                // one instance serves every navigation step.
                SbrSpecificatiesViewModel = new SbrSpecificatiesViewModel(this, ParentDbContext, typeID) { IsActive = true };
            }
            else
            {
                SbrSpecificatiesViewModel.TypeID = typeID;
            }

            // The heading reads its value from the SBR view model, so it is refreshed after the
            // type changes.
            RaisePropertyChanged("TitelSbrSpecificaties");
        }
    }
}
