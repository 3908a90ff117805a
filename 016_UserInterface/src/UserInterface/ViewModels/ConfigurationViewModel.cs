using System;
using System.Linq;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Services;
using BusinessLogic;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// The configuration window's model: it walks the steps of the configuration wizard, each with
    /// a page whose input is saved through ConfigService and the services, and lists what the
    /// configuration still lacks. It can be finished once nothing is lacking.
    /// </summary>
    public class ConfigurationViewModel : ObservableObject
    {
        /// <summary>
        /// Steps for which no code of the program sets anything: their page tells what they need,
        /// and they can only be skipped.
        /// </summary>
        private static readonly ConfigurationWizardPages[] StepsWithoutAction =
        {
            ConfigurationWizardPages.CannotConnectToDatabase, ConfigurationWizardPages.InstallationKind,
            ConfigurationWizardPages.CreateUser, ConfigurationWizardPages.OfficeIntegration
        };

        private string[] errors;
        private string userMessage;

        public ConfigurationViewModel(BRANODEX.Configuration.ConfigurationWizard configurationWizard)
        {
            ConfigurationWizard = configurationWizard ?? throw new ArgumentNullException(nameof(configurationWizard));

            // Every step takes part but CannotConnectToDatabase, which nothing activates; the
            // wizard starts at its first page, the licence.
            var wizard = ConfigurationWizard;
            foreach (var step in new[] { wizard.GetLicense, wizard.InstallationKind, wizard.GetServerSettingsPath, wizard.SqlServerKind,
                wizard.GetDigitaalDossierPath, wizard.SelectDocmakerTemplatesPath, wizard.GetInvoicesPath, wizard.PmReport,
                wizard.SetPasswordForAdmin, wizard.CreateUser, wizard.AcceptChoices, wizard.FillDatabase, wizard.OfficeIntegration })
            {
                step.IsEnabled = true;
            }
            wizard.SetActiveStep(ConfigurationWizardPages.GetLicense);

            // The pages start with what is configured now.
            var config = ConfigService.Current;
            bool raise = config.RaiseException;
            config.RaiseException = false;
            LicensePath = config.LicensePath;
            ServerPath = config.ServerPath;
            ProgPath = config.ProgPath;
            ClassicPath = config.ClassicPath;
            LogPath = config.LogPath;
            DataPath = config.DataPath;
            var database = config.DataBaseDetails;
            DatabaseServer = database?.ServerNaam;
            DatabasePort = database?.Port ?? DatabaseExtensions.DefaultServerPort;
            DatabaseNaam = database?.DataBaseNaam ?? DatabaseExtensions.DefaultDatabaseName;
            IsTrustedConnection = database?.IsTrusted ?? DatabaseExtensions.DefaultIsTrustedConnection;
            DatabaseGebruikersnaam = database?.GebruikersNaam;
            DigitaalDossier = config.DigitaalDossier;
            DocmakerPath = config.DocmakerPath;
            InvoicesPath = config.ServerSettings?.GetPath(StandardLocation.InvoicesPath);
            ReportPath = config.ReportPath;
            config.RaiseException = raise;

            NextStepCommand = new RelayCommand(param => Navigate(ConfigurationWizard.GoToNextStep), param => ConfigurationWizard.IsNextStepEnabled);
            PreviousStepCommand = new RelayCommand(param => Navigate(ConfigurationWizard.GoToPreviousStep), param => ConfigurationWizard.IsPreviousStepEnabled);
            ApplyCommand = new RelayCommand(param => Apply(), param => !StepsWithoutAction.Contains(ConfigurationWizard.GetActiveStep()));
            SkipCommand = new RelayCommand(param => Skip(), param => !ConfigurationWizard.Last().IsActive);
            CheckCommand = new RelayCommand(param => Check());
            FinishCommand = new RelayCommand(param => Finished?.Invoke(this, true), param => Errors.Length == 0);
            CancelCommand = new RelayCommand(param => Finished?.Invoke(this, false));

            Check();
        }

        public BRANODEX.Configuration.ConfigurationWizard ConfigurationWizard { get; }

        /// <summary>
        /// The page shown: the Id of the active step.
        /// </summary>
        public int ActiveStepId => (int)ConfigurationWizard.GetActiveStep();

        /// <summary>
        /// What the configuration still lacks, from ConfigService.
        /// </summary>
        public string[] Errors
        {
            get { return errors; }
            private set { SetProperty(ref errors, value); }
        }

        /// <summary>
        /// Why the page's input could not be saved.
        /// </summary>
        public string UserMessage
        {
            get { return userMessage; }
            private set { SetProperty(ref userMessage, value); }
        }

        // The pages' input.
        public string LicensePath { get; set; }
        public string ServerPath { get; set; }
        public string ProgPath { get; set; }
        public string ClassicPath { get; set; }
        public string LogPath { get; set; }
        public string DataPath { get; set; }
        public string DatabaseServer { get; set; }
        public int DatabasePort { get; set; }
        public string DatabaseNaam { get; set; }
        public bool IsTrustedConnection { get; set; }
        public string DatabaseGebruikersnaam { get; set; }
        public string DatabaseWachtwoord { get; set; }
        public string DigitaalDossier { get; set; }
        public string DocmakerPath { get; set; }
        public string InvoicesPath { get; set; }
        public string ReportPath { get; set; }
        public string AdminWachtwoord { get; set; }
        public string NieuwAdminWachtwoord { get; set; }

        public ICommand NextStepCommand { get; }
        public ICommand PreviousStepCommand { get; }
        public ICommand ApplyCommand { get; }
        public ICommand SkipCommand { get; }
        public ICommand CheckCommand { get; }
        public ICommand FinishCommand { get; }
        public ICommand CancelCommand { get; }

        /// <summary>
        /// Raised with true when the configuration is finished, with false when it is cancelled.
        /// </summary>
        public event EventHandler<bool> Finished;

        /// <summary>
        /// Reads the configuration again; without errors every enabled step counts as completed.
        /// </summary>
        public void Check()
        {
            Errors = ConfigService.Current.Errors;
            ConfigurationWizard.IsConfigurationRequired = Errors.Length > 0;
            if (Errors.Length == 0)
            {
                foreach (var step in ConfigurationWizard)
                {
                    step.StepCompleted = true;
                }
            }
            ConfigurationWizard.StartConfiguration = Errors.Length == 0;
        }

        /// <summary>
        /// Saves the active page's input; the step is completed when that succeeds.
        /// </summary>
        private void Apply()
        {
            var config = ConfigService.Current;
            var page = ConfigurationWizard.GetActiveStep();
            UserMessage = null;
            try
            {
                switch (page)
                {
                    case ConfigurationWizardPages.GetLicense:
                        config.LicensePath = LicensePath;
                        break;
                    case ConfigurationWizardPages.GetServerSettingsPath:
                        config.MakeConfigBase(ServerPath);
                        config.ProgPath = ProgPath;
                        config.ClassicPath = ClassicPath;
                        config.LogPath = LogPath;
                        config.DataPath = DataPath;
                        break;
                    case ConfigurationWizardPages.SqlServerKind:
                        config.DataBaseDetails = new DataBaseInfo
                        {
                            Type = DatabaseExtensions.ServerTypeSqlServer,
                            Protocol = DatabaseExtensions.DefaultNetworkProtocol,
                            ServerNaam = DatabaseServer,
                            Port = DatabasePort,
                            DataBaseNaam = DatabaseNaam,
                            IsTrusted = IsTrustedConnection,
                            GebruikersNaam = DatabaseGebruikersnaam,
                            Wachtwoord = DatabaseWachtwoord
                        };
                        break;
                    case ConfigurationWizardPages.GetDigitaalDossierPath:
                        config.DigitaalDossier = DigitaalDossier;
                        break;
                    case ConfigurationWizardPages.SelectDocmakerTemplatesPath:
                        config.DocmakerPath = DocmakerPath;
                        break;
                    case ConfigurationWizardPages.GetInvoicesPath:
                        config.SetPad(ConfigLevel.Server, StandardLocation.InvoicesPath, InvoicesPath);
                        break;
                    case ConfigurationWizardPages.PmReport:
                        config.ReportPath = ReportPath;
                        break;
                    case ConfigurationWizardPages.SetPasswordForAdmin:
                        // Signs the administrator in as the admin password screen does (a blank
                        // password or the key of the day) and changes the password.
                        var authentication = AuthenticationService.Current;
                        authentication.ThrowExceptions = true;
                        authentication.AllowDayKey = true;
                        authentication.AllowBlankPassword = true;
                        authentication.LogEmployeeIn = false;
                        authentication.ValidateLoggedInOtherDevice = false;
                        authentication.ValidateEmployeeEnabled = false;
                        authentication.ValidateLicenseUsage = false;
                        authentication.UpdateCredentials = true;
                        authentication.Authenticate(AuthenticationService.AdministratorNaam, AdminWachtwoord);
                        authentication.ChangePassword(AdminWachtwoord, NieuwAdminWachtwoord);
                        break;
                    case ConfigurationWizardPages.FillDatabase:
                        new InitializationService().UpdateApplication();
                        break;
                }
                ConfigurationWizard.Single(step => step.IsActive).StepCompleted = true;
            }
            catch (Exception e)
            {
                UserMessage = e.Message;
            }
        }

        /// <summary>
        /// Leaves the active step out and goes on to the next one.
        /// </summary>
        private void Skip()
        {
            var step = ConfigurationWizard.Single(s => s.IsActive);
            step.SkipStep = true;
            step.IsActive = false;
            Navigate(ConfigurationWizard.GoToNextStep);
        }

        /// <summary>
        /// On the last step the configuration is checked again.
        /// </summary>
        private void Navigate(Action goToStep)
        {
            goToStep();
            UserMessage = null;
            // The page changes, and the summary of the choices shows the input as it is now.
            OnPropertyChanged(string.Empty);
            if (ConfigurationWizard.Last().IsActive)
            {
                Check();
            }
        }
    }
}
