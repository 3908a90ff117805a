/*
 * Edits and persists the DigiRecord connection settings: the licensee number, whether the
 * integration is enabled, and whether a login probe succeeded. Load copies the stored values into
 * properties that raise change notifications, and Login tests the entered number against the
 * DigiRecord API. Save and RestoreDefaultSettings first raise a cancellable event, then write to
 * ConfigService user settings, then raise a completion event. The constructor subscribes to its
 * own PropertyChanged only after the first Load, and from then on any licensee number change
 * clears both the enabled and authenticated flags.
 */
#region Using Directives

using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Input;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.CompositeControls;
using BRANODEX.Online;

#endregion

namespace BRANODEX.File.DigiRecord
{
    public class SettingsViewModel : ViewModel
    {
        private bool _enabled;
        private bool _authenticated;
        private string _licenseeNumber;

        public SettingsViewModel()
        {
            // Commands are created before Load so they exist when the loaded properties raise
            // notifications.
            InitializeCommands();
            Load();
            PropertyChanged += SettingsViewModel_PropertyChanged;
        }

        private void InitializeCommands()
        {
            LoadCommand = new RelayCommand(_ => Load());
            LoginCommand = new RelayCommand(_ => Login(), _ => CanLogin());
            SaveCommand = new RelayCommand(_ => Save());
            RestoreDefaultSettingsCommand = new RelayCommand(_ => RestoreDefaultSettings());
        }

        public override bool IsEnabled
        {
            get { return _enabled; }
            set { SetProperty(ref _enabled, value); }
        }

        public bool IsAuthenticated
        {
            get { return _authenticated; }
            private set { SetProperty(ref _authenticated, value); }
        }

        public string LicenseeNumber
        {
            get { return _licenseeNumber; }
            set { SetProperty(ref _licenseeNumber, value); }
        }

        public ICommand LoadCommand { get; private set; }

        #region Methods

        private void Load()
        {
            // LicenseeNumber is assigned first on purpose. Once the handler is attached, changing
            // it resets IsEnabled and IsAuthenticated, and the next two lines then restore them
            // from settings.
            LicenseeNumber = ConfigService.Current.UserSettings.GetDigiRecordLicenseeNumber();
            IsEnabled = ConfigService.Current.UserSettings.IsDigiRecordEnabled();
            // Authentication is inferred from stored state rather than checked online: enabled
            // with number "" gives false.
            IsAuthenticated = IsEnabled && !string.IsNullOrEmpty(LicenseeNumber);
        }

        #endregion

        public ICommand LoginCommand { get; private set; }

        private bool CanLogin()
        {
            // A whitespace-only number such as "  " keeps Login unavailable.
            return !string.IsNullOrWhiteSpace(LicenseeNumber);
        }

        private void Login()
        {
            try
            {
                // Fetching dossiers only probes the connection and the result is discarded. Any
                // exception counts as a failed login.
                ApiAccess.CreateDigiRecordClient(LicenseeNumber).Dossiers.GetDossiers();
                Show.Dialog.Information("Succesvol verbonden");
                IsAuthenticated = true;
            }
            catch (UnauthorizedAccessException)
            {
                Show.Dialog.Error($"U heeft geen toegang tot omgeving {LicenseeNumber} van DigiRecord.");
                IsAuthenticated = false;
            }
            catch (Exception exception)
            {
                Show.Dialog.Error(exception.Message);
                IsAuthenticated = false;
            }
            // IsAuthenticated change notification is raised again inside an IsUpdating window,
            // even when the value did not change.
            IsUpdating = true;
            OnPropertyChanged(nameof(IsAuthenticated));
            IsUpdating = false;
        }

        public ICommand SaveCommand { get; private set; }

        private void Save()
        {
            var eventArgs = new CancelEventArgs();
            OnSaving(eventArgs);
            // A Saving handler that sets Cancel stops the save, so nothing is written and Saved is
            // not raised.
            if (eventArgs.Cancel) { return; }

            // An empty number removes the stored number and disables DigiRecord, whatever
            // IsEnabled says. A whitespace-only number is stored as given.
            if (!string.IsNullOrEmpty(LicenseeNumber))
            {
                ConfigService.Current.UserSettings.SetDigiRecordLicenseeNumber(LicenseeNumber);
                ConfigService.Current.UserSettings.SetDigiRecordEnabled(IsEnabled);
            }
            else
            {
                ConfigService.Current.UserSettings.RemoveDigiRecordLicenseeNumber();
                ConfigService.Current.UserSettings.DisableDigiRecord();
            }
            OnSaved();
        }

        public ICommand RestoreDefaultSettingsCommand { get; private set; }

        public event CancelEventHandler RestoringDefaultSettings;

        private void OnRestoringDefaultSettings(CancelEventArgs eventArgs)
        {
            if (eventArgs == null) { throw new ArgumentNullException(nameof(eventArgs)); }
            RestoringDefaultSettings?.Invoke(this, eventArgs);
        }

        public event EventHandler RestoredDefaultSettings;

        private void OnRestoredDefaultSettings()
        {
            RestoredDefaultSettings?.Invoke(this, EventArgs.Empty);
        }

        private void RestoreDefaultSettings()
        {
            var cancelEventArgs = new CancelEventArgs();
            OnRestoringDefaultSettings(cancelEventArgs);
            if (cancelEventArgs.Cancel) { return; }

            // Only the enabled flag is reset in settings. The stored licensee number and this view
            // model's properties are left unchanged.
            ConfigService.Current.UserSettings.DisableDigiRecord();
            OnRestoredDefaultSettings();
        }

        public event CancelEventHandler Saving;
        [ SuppressMessage( "Microsoft.Design", "CA1062:Validate arguments of public methods" ) ]
        protected virtual void OnSaving(CancelEventArgs eventArgs)
        {
            if (eventArgs == null) { throw new ArgumentNullException(nameof(eventArgs)); }
            Saving?.Invoke(this, eventArgs);
        }

        public event EventHandler Saved;
        protected virtual void OnSaved()
        {
            Saved?.Invoke(this, EventArgs.Empty);
        }

        private void SettingsViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.PropertyName == nameof(LicenseeNumber))
            {
                // Editing the number invalidates the previous login, so the user must log in and
                // enable the integration again.
                IsAuthenticated = false;
                IsEnabled = false;
            }
        }
    }
}
