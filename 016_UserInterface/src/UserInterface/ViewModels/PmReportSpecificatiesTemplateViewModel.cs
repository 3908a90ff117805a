/*
 * View model for a window that lists the standard template specification rows (SjabloonID 1, no
 * RelatieID) and lets the user filter, edit and open them. LoadData loads those rows, adds any
 * missing sub-id rows per section, keeps the rows that have a grondslag in a sorted master list,
 * hooks change listeners and checks text lengths. Each filter property setter (section, company
 * type, search text, availability flag) re-runs SetPmReportSpecificatiesTemplate, which narrows
 * the master list, sets the subtitle and column visibility flags and publishes the result.
 * OnLoaded applies the first filter and then calls SaveModel. Selecting a row navigates to a
 * detail view model that is given the current filtered list.
 */
using System.Windows.Input;
using System.Collections.Generic;
using BRANODEX.Services;
using BRANODEX.Domain;
using System.Linq;
using System;
using BRANODEX;
using System.ComponentModel;
using System.Data.Entity;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class PmReportSpecificatiesTemplateViewModel : WindowViewModel
    {
        private PmReportService pmReportService;
        /// <summary>
        /// Master list of template rows, built once in LoadData; every filtered view is derived
        /// from it, so it must be set before any filter setter runs.
        /// </summary>
        private List<PmReportSpecificatie> allPmReportSpecificatiesTemplate;

        private List<PmReportSpecificatie> pmReportSpecificatiesTemplate;
        /// <summary>
        /// Replaced with a new list on each refilter rather than changed in place, so the single
        /// PropertyChanged raised here is enough for the view.
        /// </summary>
        public List<PmReportSpecificatie> PmReportSpecificatiesTemplate
        {
            get { return pmReportSpecificatiesTemplate; }
            set { pmReportSpecificatiesTemplate = value; RaisePropertyChanged("PmReportSpecificatiesTemplate"); }
        }

        /// <summary>
        /// This flag and the two below are recomputed from the filtered rows, so a column shows
        /// only when at least one shown row uses it.
        /// </summary>
        private bool isIsGrondslagVisible;
        public bool IsIsGrondslagVisible
        {
            get { return isIsGrondslagVisible; }
            set
            {
                isIsGrondslagVisible = value;
                RaisePropertyChanged("IsIsGrondslagVisible");
            }
        }

        private bool isTitelVisible;
        public bool IsTitelVisible
        {
            get { return isTitelVisible; }
            set
            {
                isTitelVisible = value;
                RaisePropertyChanged("IsTitelVisible");
            }
        }

        private bool isExtraInformatieVisible;
        public bool IsExtraInformatieVisible
        {
            get { return isExtraInformatieVisible; }
            set
            {
                isExtraInformatieVisible = value;
                RaisePropertyChanged("IsExtraInformatieVisible");
            }
        }

        private string userMessage;
        public string UserMessage
        {
            get { return userMessage; }
            set
            {
                // Null stays null through ?.; any other text is stored without leading or trailing
                // whitespace.
                userMessage = value?.Trim();
                RaisePropertyChanged("UserMessage");
            }
        }

        /// <summary>
        /// Starts empty, so no text filter applies until the user types.
        /// </summary>
        private string zoektekst = "";

        private int filterTenBehoeveVanID;
        public int FilterTenBehoeveVanID
        {
            get { return filterTenBehoeveVanID; }
            set
            {
                // Skips refiltering and notification when the view writes back an unchanged value.
                if (value == filterTenBehoeveVanID)
                {
                    return;
                }

                filterTenBehoeveVanID = value;
                SetPmReportSpecificatiesTemplate();
                RaisePropertyChanged("FilterTenBehoeveVanID");
            }
        }

        private int bedrijfstypeID;
        public int BedrijfstypeID
        {
            get { return bedrijfstypeID; }
            set
            {
                if (value == bedrijfstypeID)
                {
                    return;
                }

                bedrijfstypeID = value;
                SetPmReportSpecificatiesTemplate();
                RaisePropertyChanged("BedrijfstypeID");
            }
        }

        private bool isGrondslagAvailableInPmReport;
        public bool IsGrondslagAvailableInPmReport
        {
            get { return isGrondslagAvailableInPmReport; }
            set
            {
                if (value == isGrondslagAvailableInPmReport)
                {
                    return;
                }

                isGrondslagAvailableInPmReport = value;
                // The choice is written to user settings only on an actual change, before the list
                // is refiltered.
                global::BusinessLogic.UserSettingsService.Current.SaveIsPmReportSpecificatiesAvailableInPmReport(value);
                SetPmReportSpecificatiesTemplate();
                RaisePropertyChanged("IsGrondslagAvailableInPmReport");
            }
        }

        private bool filterBedrijfstypeIDs(PmReportSpecificatie p)
        {
            // A row is kept only when its company type list contains the current type; for
            // example, BedrijfstypeIDs {1, 3} with type 2 is dropped.
            return p.BedrijfstypeIDs.Contains(BedrijfstypeID);
        }

        private bool filterIsGrondslagAvailableInPmReport(PmReportSpecificatie p)
        {
            // The setting is ignored for WoningCorporatie, so that company type always sees every
            // row. Otherwise, when it is on, only rows marked available in the BRANODEX report are
            // kept.
            return !IsGrondslagAvailableInPmReport || BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.WoningCorporatie || p.IsGrondslagAvailableInPmReport;
        }

        public string Zoektekst
        {
            get
            {
                return zoektekst;
            }
            set
            {
                if (value == zoektekst)
                {
                    return;
                }

                zoektekst = value;
                SetPmReportSpecificatiesTemplate();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public bool HasSBRWON { get; }

        public ICommand SelectCommand { get; private set; }

        public ICommand ClearTitelCommand { get; private set; }

        /// <summary>
        /// Fields are assigned directly rather than through the setters, so no filtering runs
        /// before the master list exists and the availability setting is not saved again.
        /// </summary>
        public PmReportSpecificatiesTemplateViewModel(int bedrijfstypeID, bool isAvailableInPmReport) : base()
        {
            WindowTitle = "Standaard grondslagen en omschrijvingen";
            // The license result decides whether WenvWonen rows are created and whether wonen-only
            // rows may be added.
            HasSBRWON = LicentieService.Current.HeeftGeldigeLicentie(BRANODEX.Domain.LicentieID.SBRWON);

            this.bedrijfstypeID = bedrijfstypeID;
            this.isGrondslagAvailableInPmReport = isAvailableInPmReport;
        }

        protected override void LoadData()
        {
            // Change detection is off during the bulk load and adds below and is switched back on
            // before base.LoadData.
            DbContext.Configuration.AutoDetectChangesEnabled = false;

            // Load fills Local with the template rows; the checks that follow query Local, not the
            // database.
            DbContext.PmReportSpecificaties.Where(p => p.SjabloonID == 1 && p.RelatieID == null).Load();
        
            // Must run after the load so existing rows are found, and before the master list is
            // built so new rows are included.
            CheckPmReportSpecificaties();

            // Taken from Local, so rows added just now are included; sorted by section and then by
            // position.
            allPmReportSpecificatiesTemplate = DbContext.PmReportSpecificaties.Local.Where(p => p.HasGrondslag)
                .OrderBy(p => p.TenBehoeveVanID).ThenBy(p => p.VolgordeID).ToList();

            // The service is needed later by the Titel change handler to reload descriptions.
            pmReportService = new PmReportService(DbContext, null);
            pmReportService.LoadMetadata(allPmReportSpecificatiesTemplate);

            allPmReportSpecificatiesTemplate.ForEach(p => ListenForEvents(p));

            // Sets the initial warning before the window shows.
            CheckTextLength();

            DbContext.Configuration.AutoDetectChangesEnabled = true;

            base.LoadData();
        }

        protected override void OnLoaded()
        {
            SetPmReportSpecificatiesTemplate();
            SaveModel();
        }

        private void SetPmReportSpecificatiesTemplate()
        {
            // The query is deferred; each filter is applied in turn, and an empty search text
            // matches every row, otherwise Omschrijving or Onderdeel must contain it, ignoring
            // case.
            var newTemplate = allPmReportSpecificatiesTemplate.Where(p => filterBedrijfstypeIDs(p))
                .Where(p => filterIsGrondslagAvailableInPmReport(p))
                .Where(p => string.IsNullOrEmpty(Zoektekst) || p.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase) || p.Onderdeel.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase));

            string windowSubTitle = null;
            // A filter of 0 means every section. Tallano also covers Iva and Mva, and Algemeen also
            // covers AlgemeneToelichtingen. Any value not named here is treated as a single
            // Passiva-style section.
            if (FilterTenBehoeveVanID == 0)
            {
                windowSubTitle = "Alle";
            }
            else if (FilterTenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.BalansTallano))
            {
                windowSubTitle = "Tallano";
                newTemplate = newTemplate.Where(p => p.TenBehoeveVanID == FilterTenBehoeveVanID || p.TenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.Iva) || p.TenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.Mva));
            }
            else if (FilterTenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.Algemeen))
            {
                windowSubTitle = "Algemeen";
                newTemplate = newTemplate.Where(p => p.TenBehoeveVanID == FilterTenBehoeveVanID || p.TenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.AlgemeneToelichtingen));
            }
            else if (FilterTenBehoeveVanID == (int)(BRANODEX.Domain.TenBehoeveVan.Wenv))
            {
                // Only the subtitle depends on the company type; both Wenv sections are included
                // either way.
                windowSubTitle = BedrijfstypeID == (int)BRANODEX.Domain.Bedrijfstype.WoningCorporatie ? "W en v wonen" : "W en v";
                // Descending order puts WenvWonen first only because its enum value is higher than
                // that of Wenv.
                newTemplate = newTemplate.Where(p => p.TenBehoeveVanID == (int)BRANODEX.Domain.TenBehoeveVan.Wenv || p.TenBehoeveVanID == (int)BRANODEX.Domain.TenBehoeveVan.WenvWonen)
                    // Order so Wonen comes before Wenv
                    .OrderByDescending(p => p.TenBehoeveVanID).ThenBy(p => p.VolgordeID);
            }
            else
            {
                windowSubTitle = "Passiva";
                newTemplate = newTemplate.Where(p => p.TenBehoeveVanID == FilterTenBehoeveVanID);
            }
            WindowSubTitle = windowSubTitle;

            // Each Any call enumerates the deferred query again over the current filter values.
            IsIsGrondslagVisible = newTemplate.Any(t => t.IsKeuzeGrondslag);
            IsTitelVisible = newTemplate.Any(t => t.HasTitel);
            IsExtraInformatieVisible = newTemplate.Any(t => t.ExtraInformatie != null);

            PmReportSpecificatiesTemplate = newTemplate.ToList();
        }

        /// <summary>
        /// Add missing template items for every sub-id
        /// </summary>
        private void CheckPmReportSpecificaties()
        {
            // Each call fills sub-ids 1 through the section's end sub-id; WenvWonen is filled only
            // with the SBRWON license.
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdIva, (int)BRANODEX.Domain.TenBehoeveVan.Iva);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdMva, (int)BRANODEX.Domain.TenBehoeveVan.Mva);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdTallano, (int)BRANODEX.Domain.TenBehoeveVan.BalansTallano);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdPassiva, (int)BRANODEX.Domain.TenBehoeveVan.BalansPassiva);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdWenv, (int)BRANODEX.Domain.TenBehoeveVan.Wenv);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdAlgemeneToelichtingen, (int)BRANODEX.Domain.TenBehoeveVan.AlgemeneToelichtingen);
            CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdAlgemeneGrondslagen, (int)BRANODEX.Domain.TenBehoeveVan.Algemeen);

            if (HasSBRWON)
            {
                CreatePmReportSpecificaties(PmReportSpecificatie.EindSubIdWenvWonen, (int)BRANODEX.Domain.TenBehoeveVan.WenvWonen);
            }
        }

        private void CreatePmReportSpecificaties(short eindSubID, short tenBehoeveVanID)
        {
            // Inclusive upper bound: an end sub-id of 3 checks sub-ids 1, 2 and 3, and an end
            // sub-id of 0 checks none.
            for (short subID = 1; subID <= eindSubID; subID++)
            {
                // Local holds the loaded rows plus those added in earlier iterations, so an
                // existing sub-id is never added twice.
                if (!DbContext.PmReportSpecificaties.Local.Any(p => p.SubID == subID && p.TenBehoeveVanID == tenBehoeveVanID))
                {
                    PmReportSpecificatie rt = new PmReportSpecificatie
                    {
                        SjabloonID = 1,
                        RelatieID = null,
                        SubID = subID,
                        TenBehoeveVanID = tenBehoeveVanID,
                    };

                    // A new row is added only when it has a grondslag and the license is present
                    // or it is not wonen-only; without the license a wonen-only row is dropped and
                    // never tracked.
                    if (rt.HasGrondslag && (HasSBRWON || !rt.IsWonenOnly))
                    {
                        DbContext.PmReportSpecificaties.Add(rt);
                    } //else ignore the pmReportSpecificatie
                }
            }
        }

        protected override void CreateCommands()
        {
            SelectCommand = new RelayCommand(
                delegate(object param)
                {
                    // The detail view receives the clicked row and the list as currently filtered.
                    Navigate(new PmReportSpecificatieKlantenViewModel((PmReportSpecificatie)param, PmReportSpecificatiesTemplate));
                },
                delegate (object param)
                {
                    // Enabled only when a row is selected.
                    return param != null;
                }
            );

            ClearTitelCommand = new RelayCommand(
                delegate (object param)
                {
                    ((PmReportSpecificatie)param).Titel = null;
                },
                delegate (object param)
                {
                    // Enabled only when the selected row has a title to clear.
                    return param != null && ((PmReportSpecificatie)param).Titel != null;
                }
            );
        }

        private void ListenForEvents(PmReportSpecificatie pmReportSpecificatie)
        {
            // One handler per row, capturing that row, so the service reloads the right record.
            pmReportSpecificatie.PropertyChanged += delegate(object sender, PropertyChangedEventArgs e)
            {
                switch (e.PropertyName)
                {
                    case "Titel":
                        // Update the omschrijving if the titel is changed
                        pmReportService.ReloadOmschrijving(pmReportSpecificatie);
                        break;
                    // A change to either grondslag text re-runs the length check over all rows.
                    case "GrondslagFiscaal":
                    case "GrondslagCommercieel":
                        CheckTextLength();
                        break;
                }
            };
        }

        private void CheckTextLength()
        {
            // Cleared first so the warning disappears once every text is within the limit.
            UserMessage = null;
            // Checks every tracked row with a grondslag, not only the rows the current filter
            // shows.
            if (DbContext.PmReportSpecificaties.Local.Any(p => p.HasGrondslag && (p.HasInvalidGrondslagCommercieelLength || p.HasInvalidGrondslagFiscaalLength)))
            {
                UserMessage = $"Let op: één of meedere tekstvakken bevat(ten) meer dan {PmReportSpecificatie.MaxTekstvakLength} tekens. " +
                    $"\r\nIn BRANODEX-Report wordt mogelijk niet alle tekst overgenomen. Dit heeft te maken met een beperking van het aantal tekens per cel binnen Excel. " +
                    $"U krijgt hier ook een melding van binnen BRANODEX-Report.";
            }
        }
    }
}
