/*
 * Drives a dialog that picks a client Relatie and then either an existing .xls/.xlsm Jaarrapport
 * file or a template for a new report, and decides whether the dialog can be confirmed. The client
 * comes either from the relatieID given to the constructor, which LoadData loads, or from a nested
 * ReportKlantSelectViewModel dialog opened by SelectKlantCommand. Every accepted client goes
 * through OnKlantSelection. It counts the client's tblPMReport rows into heeftPmReportGegevens,
 * picks ReportSjabloon and resets the report choice. CanConfirm calls Validate, which reads that
 * state and writes UserMessage and IsPmReportKlant, while the IDataErrorInfo indexer gives
 * per-field messages for the bound inputs.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Domain.Resources;
using BRANODEX.Services;
using System;
using System.ComponentModel;
using System.Data.Entity;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels 
{
    public class JaarrekeningSelectViewModel : DialogViewModel, IDataErrorInfo
    {
        /// <summary>
        /// Zero lets the user choose the client; a positive ID is loaded in LoadData and the client
        /// selector stays disabled.
        /// </summary>
        private readonly int relatieID;

        /// <summary>
        /// Set by OnKlantSelection when the selected client has at least one tblPMReport row;
        /// Validate refuses to confirm while it is false.
        /// </summary>
        private bool heeftPmReportGegevens;

        private Relatie currentRelatie;

        public Relatie CurrentRelatie
        {
            get { return currentRelatie; }
            // Null is ignored, so once a client is chosen it can be replaced but not cleared;
            // OnKlantSelection runs before the change notification, so ReportSjabloon and the
            // report reset are already in place when bindings react.
            set
            {
                if (value is null) { return; }
                currentRelatie = value;
                OnKlantSelection();
                RaisePropertyChanged("CurrentRelatie");
            }
        }

        private bool isRelatieEnabled;

        public bool IsRelatieEnabled 
        {
            get { return isRelatieEnabled; }
            set
            {
                isRelatieEnabled = value;
                RaisePropertyChanged("IsRelatieEnabled");
            }
        }

        private bool isPmReportKlant;

        public bool IsPmReportKlant
        {
            get { return isPmReportKlant; }
            set 
            {
                isPmReportKlant = value;
                RaisePropertyChanged("IsPmReportKlant");
            }
        }
        

        private string algemeenReportSjabloon;

        public string AlgemeenReportSjabloon
        {
            get { return algemeenReportSjabloon; }
            set 
            { 
                algemeenReportSjabloon = value;
                RaisePropertyChanged("AlgemeenReportSjabloon");
            }
        }
        

        private string reportSjabloon;

        public string ReportSjabloon
        {
            get { return reportSjabloon; }
            set
            {
                reportSjabloon = value;
                RaisePropertyChanged("ReportSjabloon");
            }
        }
        

        private string jaarrapport;

        public string Jaarrapport
        {
            get { return jaarrapport; }
            set
            {
                jaarrapport = value;
                RaisePropertyChanged("Jaarrapport");
            }
        }

        /// <summary>
        /// Starts true, so the dialog opens asking for an existing report file.
        /// </summary>
        private bool isBestaandRapport = true;

        public bool IsBestaandRapport
        {
            get { return isBestaandRapport; }
            // Switching to a new report drops any chosen file; switching back to true leaves
            // Jaarrapport as it is.
            set 
            { 
                isBestaandRapport = value;
                if (!isBestaandRapport) { Jaarrapport = null; }
                RaisePropertyChanged("IsBestaandRapport");
            }
        }
        
        private string userMessage;

        public string UserMessage
        {
            get { return userMessage; }
            // Trimmed because the multi-line messages in Validate are verbatim strings that begin
            // with a line break; null stays null through the ?. operator.
            set 
            { 
                userMessage = value?.Trim();
                RaisePropertyChanged("UserMessage");
            }
        }

        public ICommand SelectKlantCommand { get; private set; }

        public ICommand SelectJaarrapportCommand { get; private set; }

        public JaarrekeningSelectViewModel(int relatieID)
        {
            WindowTitle = "Start BRANODEX-report";
            IsReadOnly = true;
            InitialWidth = 900;
            InitialHeight = 530;
            Image = "pack://application:,,,/BRANODEX.Images;component/Module/PmReport48.png";

            this.relatieID = relatieID;
            // Example: relatieID 0 gives true and the user picks the client; relatieID 42 gives
            // false and the client is preloaded instead.
            IsRelatieEnabled = this.relatieID == 0;
            // Kept apart from ReportSjabloon so OnKlantSelection can fall back to it when the
            // client has no template of its own, and Validate can tell which of the two templates
            // is at fault.
            AlgemeenReportSjabloon = ConfigService.Current.PmReportSjabloon;
        }

        protected override void CreateCommands()
        {
            SelectKlantCommand = new RelayCommand(param => SelectKlant());
            SelectJaarrapportCommand = new RelayCommand(param => SelectJaarrapport());
        }

        protected override void LoadData()
        {
            // Only a positive ID is looked up, read-only and with Klant included, because
            // OnKlantSelection and Validate both read Klant.
            if (relatieID > 0)
            {
                Relatie relatie = DbContext.Relaties.AsNoTracking()
                    .Include(r => r.Klant)
                    .SingleOrDefault(r => r.ID == relatieID);
                // A missing or non-organisation relatie is left unselected, so CurrentRelatie
                // stays null and Validate keeps the dialog from being confirmed.
                if (relatie != null && relatie.IsOrganisatieKlant)
                {
                    CurrentRelatie = relatie;
                }
            }
            base.LoadData();
        }

        private void SelectKlant()
        {
            var dialogViewModel = new ReportKlantSelectViewModel()
            {
                WindowTitle = "Selecteer een BRANODEX-Report klant"
            };
            // On confirmation the chosen relatie is fetched again through this view model's
            // DbContext with Klant included; if no row matches, SingleOrDefault gives null, which
            // the CurrentRelatie setter ignores, so the previous client stays selected.
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                dialogViewModel = sender as ReportKlantSelectViewModel;
                CurrentRelatie = DbContext.Relaties.Where(r => r.ID == dialogViewModel.CurrentRelatie.ID).Include(r => r.Klant).SingleOrDefault();
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        private void OnKlantSelection()
        {
            if (CurrentRelatie is null) { return; }

            string sql = @"
SELECT COUNT(*) FROM tblPMReport WHERE RelatieID = @relatieID";
            // The client ID is passed as a SQL parameter; a count of 3, for example, makes
            // heeftPmReportGegevens true, while 0 makes it false.
            int totaal = DbContext.Database.SqlQuery<int>(sql, new SqlParameter("@relatieID", CurrentRelatie.ID)).SingleOrDefault();
            this.heeftPmReportGegevens = totaal == 0 ? false : true;
            // The client's own template wins when it has any non-whitespace text; otherwise the
            // general template from the configuration is used, even when that one is empty.
            ReportSjabloon = 
                !string.IsNullOrWhiteSpace(CurrentRelatie.Klant.PmReportSjabloon)
                ? CurrentRelatie.Klant.PmReportSjabloon
                : AlgemeenReportSjabloon;
            // Both resets are needed: setting IsBestaandRapport to true does not clear
            // Jaarrapport, so the file chosen for the previous client is cleared explicitly.
            IsBestaandRapport = true;
            Jaarrapport = null;
        }

        private void SelectJaarrapport()
        {
            if (CurrentRelatie is null) { return; }

            // The file dialog starts in the client's folder under the configured DigitaalDossier,
            // named by Zoekcode; a missing folder becomes null, leaving the start folder to the
            // dialog.
            string initialDirectory = Path.Combine(ConfigService.Current.DigitaalDossier, CurrentRelatie.Zoekcode);
            if (!Directory.Exists(initialDirectory))
            {
                initialDirectory = null;
            }
            OpenFileResult result = WindowService.Current.ShowOpenFileDialog("Kies een rapport", "BRANODEX-Report jaarrekening|*.xls;*.xlsm", initialDirectory);
            // A null result leaves the current Jaarrapport unchanged.
            if (result is null) { return; }
            Jaarrapport = result.FileName;
        }

        protected override bool CanConfirm() 
        {
            return Validate() ? true : false;
        }

        private bool Validate()
        {
            // Both outputs are reset first so that a message or flag from an earlier call never
            // outlives a later check.
            IsPmReportKlant = false;
            UserMessage = null;

            // With no client the method refuses without a message; the indexer reports the missing
            // Klant instead.
            if (CurrentRelatie is null) { return false; }

            if (CurrentRelatie.IsParticuliereKlant)
            {
                UserMessage = "Voor deze klant kan geen jaarrekening worden aangemaakt, omdat het een particuliere klant betreft.";
                return false;
            }

            if (!heeftPmReportGegevens)
            {
                UserMessage = "Voor deze klant zijn geen BRANODEX-Report gegevens vastgelegd.";
                return false;
            }
            // Set once the client has report data, and it stays true even when a later check below
            // fails.
            IsPmReportKlant = true;

            // Existing-report mode needs only a file path; the vervallen and template checks apply
            // only to a new report. An empty path refuses silently, and the Jaarrapport indexer
            // entry shows the error.
            if (IsBestaandRapport)
            {
                if (string.IsNullOrWhiteSpace(Jaarrapport)) 
                {
                    return false; 
                }
            }
            else
            {
                if (CurrentRelatie.Klant.IsVervallen)
                {
                    UserMessage = "Voor deze klant kan geen nieuwe jaarrekening worden aangemaakt, omdat de klant als vervallen is aangemerkt.";
                    return false;
                }
                // The cause is worked out only when the effective template is empty or missing on
                // disk, in this order: a client template that is set but absent, then no general
                // template, then a general template that is absent. Example: an empty client
                // template plus a general template path that does not exist on disk gives the
                // third message.
                if (string.IsNullOrWhiteSpace(ReportSjabloon) || !File.Exists(ReportSjabloon))
                {
                    if (!string.IsNullOrWhiteSpace(CurrentRelatie.Klant.PmReportSjabloon) && !File.Exists(CurrentRelatie.Klant.PmReportSjabloon))
                    {
                        UserMessage = @"
Het BRANODEX-Report sjabloon dat specifiek voor deze klant opgegeven is, bestaat niet.
U kunt dit corrigeren in het scherm Basisgegevens - Klant, tab Klantinstellingen.";
                        return false;
                    }
                    else if (string.IsNullOrWhiteSpace(AlgemeenReportSjabloon))
                    {
                        UserMessage = @"
Er is geen BRANODEX-Report sjabloon opgegeven.

Neem contact op met uw systeembeheerder om een algemeen sjabloon op te geven in de instellingen.
Daarnaast is het mogelijk om per klant een klant-specifiek sjabloon op te geven in het scherm Basisgegevens - Klant, tab Klantinstellingen.";
                        return false;
                    }
                    else if (!File.Exists(AlgemeenReportSjabloon))
                    {
                        UserMessage = @"
Het algemene BRANODEX-Report sjabloon dat in de instellingen opgegeven is, bestaat niet.

Neem contact op met uw systeembeheerder om dit te corrigeren in de instellingen.
Daarnaast is het mogelijk om per klant een klant-specifiek sjabloon op te geven in het scherm Basisgegevens - Klant, tab Klantinstellingen.";
                        return false;
                    }
                }
            }

            return true;
        }

        #region IDataErrorInfo

        /// <summary>
        /// There is no object-level error; every message comes per property from the indexer.
        /// </summary>
        public string Error => null;

        /// <summary>
        /// Unknown property names and properties without a problem return null, which means valid.
        /// </summary>
        public string this[string columnName]
        {
            get
            {
                switch (columnName)
                {
                    case "CurrentRelatie":
                        return CurrentRelatie is null ? string.Format(ValidationMessages.Required, "Klant") : null;

                    case "AlgemeenReportSjabloon":
                        if (string.IsNullOrWhiteSpace(AlgemeenReportSjabloon))
                        {
                            return "Er is geen algemeen BRANODEX-Report sjabloon opgegeven in de instellingen.";
                        }
                        else if (!File.Exists(AlgemeenReportSjabloon))
                        {
                            return "Het BRANODEX-Report sjabloon bestaat niet.";
                        }
                        break;

                    case "ReportSjabloon":
                        // The template and the report file are flagged only once a client is
                        // selected, so an empty dialog shows just the Klant error.
                        if (CurrentRelatie is null) { return null; }
                        if (string.IsNullOrWhiteSpace(ReportSjabloon))
                        {
                            return "Er is geen BRANODEX-Report sjabloon opgegeven.";
                        }
                        else if (!File.Exists(ReportSjabloon))
                        {
                            return "Het BRANODEX-Report sjabloon bestaat niet.";
                        }
                        break;

                    case "Jaarrapport":
                        if (CurrentRelatie is null) { return null; }
                        return string.IsNullOrWhiteSpace(Jaarrapport) ? string.Format(ValidationMessages.Required, "Jaarrapport") : null;
                }
                return null;
            }
        }

        #endregion

    }
}
