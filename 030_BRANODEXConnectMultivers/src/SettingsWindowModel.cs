using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.Configuration;
using BRANODEX.IdentityModel;
using BRANODEX.IdentityModel.Storage;

namespace BRANODEX.Connect.Multivers
{
    /// <summary>
    ///     Represents the model of the <see cref="SettingsWindow" /> dialog.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanging, INotifyPropertyChanged
    {
        private bool _error;
        private string _message;
        private string _clientId;
        private string _clientSecret;
        private bool _allUsers;
        private bool _authenticated;
        private IAccessToken _accessToken;
        private List<Administration> _administrations = new List<Administration>();
        private Administration _selectedAdministration;

        /// <summary>
        ///     Initializes a new instance of the <see cref="SettingsWindowModel" /> class.
        /// </summary>
        /// <param name="factory">
        ///     The factory from which to create instances.
        /// </param>
        public SettingsWindowModel(MultiversConnectorFactory factory)
        {
            // Factory is assigned first because LoadSettings and RefreshStatus both read it. The
            // two load steps then raise change events before any view has subscribed.
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            InitializeCommands();
            LoadSettings();
            RefreshStatus();
        }

        /// <summary>
        ///     Gets the factory from which to create instances for this model.
        /// </summary>
        public MultiversConnectorFactory Factory { get; }

        private void InitializeCommands()
        {
            // Only Login, Delete and Save have a can-execute check. Logout and Cancel are always
            // enabled.
            LoginCommand = new RelayCommand(_ => Login(), _ => CanLogin());
            LogoutCommand = new RelayCommand(_ => Logout());
            DeleteCommand = new RelayCommand(_ => Delete(), _ => CanDelete());
            SaveCommand = new RelayCommand(_ => Save(), _ => CanSave());
            CancelCommand = new RelayCommand(_ => Cancel());
        }

        private void LoadSettings()
        {
            try
            {
                var authorizationOptions = Factory.GetClientOptions();
                ClientId = authorizationOptions.ClientId;
                ClientSecret = authorizationOptions.ClientSecret;
            }
            catch (NotConfiguredException)
            {
                // Empty values keep CanLogin false until the user enters both credentials.
                ClientId = string.Empty;
                ClientSecret = string.Empty;
            }
            AllUsers = SettingAccessor.GetAllUsers(false);
        }

        /// <summary>
        ///     Gets the setting accessor.
        /// </summary>
        public ISettingAccessor SettingAccessor => Factory.GetSettingAccessor();

        /// <summary>
        ///     Gets or sets whether an error has occurred.
        /// </summary>
        public bool IsError
        {
            get { return _error; }
            set { SetProperty(ref _error, value); }
        }

        /// <summary>
        ///     Gets or sets the status message.
        /// </summary>
        public string Message
        {
            get { return _message; }
            private set { SetProperty(ref _message, value); }
        }

        /// <summary>
        ///     Gets or sets the client identifier.
        /// </summary>
        public string ClientId
        {
            get { return _clientId; }
            set { SetProperty(ref _clientId, value); }
        }

        /// <summary>
        ///     Gets or sets the client secret.
        /// </summary>
        public string ClientSecret
        {
            get { return _clientSecret; }
            set { SetProperty(ref _clientSecret, value); }
        }

        /// <summary>
        ///     Gets or sets whether to synchronize transactions for all users.
        /// </summary>
        public bool AllUsers
        {
            get { return _allUsers; }
            set { SetProperty(ref _allUsers, value); }
        }

        /// <summary>
        ///     Gets or sets whether the user is authenticated.
        /// </summary>
        public bool IsAuthenticated
        {
            get { return _authenticated; }
            private set { SetProperty(ref _authenticated, value); }
        }

        /// <summary>
        ///     Gets the administrations.
        /// </summary>
        public List<Administration> Administrations => _administrations;

        /// <summary>
        ///     Gets or sets the selected administration.
        /// </summary>
        public Administration SelectedAdministration
        {
            get { return _selectedAdministration; }
            set { SetProperty(ref _selectedAdministration, value); }
        }

        /// <summary>
        ///     Gets the login command.
        /// </summary>
        public ICommand LoginCommand { get; private set; }

        /// <summary>
        /// Whitespace-only values count as missing.
        /// </summary>
        private bool CanLogin()
        {
            if (string.IsNullOrWhiteSpace(ClientId))
            {
                return false;
            }
            if (string.IsNullOrWhiteSpace(ClientSecret))
            {
                return false;
            }
            return true;
        }

        private void Login()
        {
            try
            {
                var authorizationOptions = Factory.GetClientOptions();
                // Credentials are written only when they differ from the stored ones, and this
                // happens before the authorization client is created so that it uses the new
                // values.
                if (!(authorizationOptions.ClientId == ClientId && authorizationOptions.ClientSecret == ClientSecret))
                {
                    // Credentials have changed, store to configuration for use by the authorization client.
                    var accessor = Factory.GetConnectorSettingAccessor();
                    accessor.SetClientId(ClientId);
                    accessor.SetClientSecret(ClientSecret);
                }

                var authorizationClient = Factory.CreateAuthorizationClient();
                _accessToken = authorizationClient.Login(null);
                // RefreshStatus reads the token from the repository again, replacing the value
                // Login just assigned to _accessToken.
                RefreshStatus();
            }
            catch
            {
                IsError = true;
                Message = Resources.ErrorMessages.Exception;
            }
        }

        private void RefreshStatus()
        {
            // State is reset first, so every early return or caught exception leaves
            // IsAuthenticated false and the administration list empty.
            IsError = false;
            IsAuthenticated = false;
            Message = Resources.Messages.ValidatingCredentials;
            try
            {
                // Clear the existing administrations.
                SelectedAdministration = null;
                SetProperty(ref _administrations, new List<Administration>(), nameof(Administrations));

                var options = Factory.GetClientOptions();
                // This checks the stored options, not the ClientId and ClientSecret fields. Edits
                // that Login has not yet written do not count here.
                if (string.IsNullOrWhiteSpace(options.ClientId) || string.IsNullOrWhiteSpace(options.ClientSecret))
                {
                    Message = Resources.Messages.PleaseAuthorize;
                    return;
                }

                // Refresh the access token if necessary.
                var configuration = Factory.GetIdentityModelConfiguration();
                var accessTokenRepository = Factory.GetAccessTokenRepository();
                _accessToken = accessTokenRepository.Get(configuration.Issuer.Authority, options.ClientId, options.DefaultScope);
                // A missing or expired token only shows the authorization prompt. Nothing in this
                // method obtains a new token.
                if (_accessToken == null || _accessToken.IsExpired())
                {
                    Message = Resources.Messages.PleaseAuthorize;
                    return;
                }

                // Create a Multivers API client.
                var apiClient = Factory.CreateApiClient(_accessToken.Value);
                var sessionInfo = apiClient.GetSessionInfo();
                Message = string.Format(Resources.Messages.Authorized, sessionInfo.UserId);

                // Store and display the list of administrations.
                var administrations = apiClient.GetAdministrations().OrderBy(administration => administration.Name, StringComparer.OrdinalIgnoreCase).ToList();
                SetProperty(ref _administrations, administrations, nameof(Administrations));

                // Select the chosen administration.
                SelectedAdministration = Administrations.FirstOrDefault(administration => administration.Id == SettingAccessor.GetAdministration(null));

                // This is set last, so Save is enabled only after every step above has succeeded.
                IsAuthenticated = true;
            }
            catch (AuthorizationClientException ex)
            {
                IsError = true;
                Message = ex.Message;
            }
            catch (UnauthorizedAccessException)
            {
                // IsError stays false from the reset above, so an unauthorized response shows as a
                // prompt rather than as an error.
                Message = Resources.Messages.PleaseAuthorize;
            }
            catch (Exception)
            {
                // Don't leak exception details in error message.
                IsError = true;
                Message = Resources.ErrorMessages.Exception;
                return;
            }
        }

        /// <summary>
        ///     Gets the logout command.
        /// </summary>
        public ICommand LogoutCommand { get; private set; }

        private void Logout()
        {
            try
            {
                var options = Factory.GetClientOptions();
                var configuration = Factory.GetIdentityModelConfiguration();
                var accessTokenRepository = Factory.GetAccessTokenRepository();
                // The key triple matches the one RefreshStatus uses with Get, so the refresh that
                // follows finds no token and shows the authorization prompt.
                accessTokenRepository.Remove(configuration.Issuer.Authority, options.ClientId, options.DefaultScope);
                RefreshStatus();
            }
            catch (Exception exception)
            {
                IsError = true;
                Message = exception.Message;
                return;
            }
        }

        /// <summary>
        ///     Gets the save command.
        /// </summary>
        public ICommand SaveCommand { get; private set; }

        private bool CanSave()
        {
            // Save dereferences SelectedAdministration without a null check and relies on this
            // guard.
            if (!IsAuthenticated)
            {
                return false;
            }
            if (SelectedAdministration == null)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Both values are set before Save is called, which persists them together.
        /// </summary>
        private void Save()
        {
            SettingAccessor.SetAdministration(SelectedAdministration.Id);
            SettingAccessor.SetAllUsers(AllUsers);
            SettingAccessor.Save();
        }

        /// <summary>
        ///     Gets the delete command.
        /// </summary>
        public ICommand DeleteCommand { get; private set; }

        private bool CanDelete()
        {
            // Delete is enabled only while an administration id is stored.
            return SettingAccessor.HasAdministrationId();
        }

        private void Delete()
        {
            // AllUsers is written before Delete is called. Whether it survives the delete depends
            // on the accessor.
            SettingAccessor.SetAllUsers(AllUsers);
            SettingAccessor.Delete();
        }

        /// <summary>
        ///     Gets the cancel command.
        /// </summary>
        public ICommand CancelCommand { get; private set; }

        private void Cancel()
        {
            OnCanceled();
        }

        /// <summary>
        ///     Occurs when the user cancels the model.
        /// </summary>
        public event EventHandler Canceled;

        private void OnCanceled()
        {
            Canceled?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Equal values raise no events. Otherwise PropertyChanging fires before the field changes
        /// and PropertyChanged fires after it.
        /// </summary>
        private void SetProperty<T>(ref T property, T value, [CallerMemberName] string propertyName = "")
        {
            if (EqualityComparer<T>.Default.Equals(property, value))
            {
                return;
            }
            OnPropertyChanging(propertyName);
            property = value;
            OnPropertyChanged(propertyName);
        }

        /// <summary>
        ///     Occurs when a property value is changing.
        /// </summary>
        public event PropertyChangingEventHandler PropertyChanging;

        private void OnPropertyChanging([CallerMemberName] string propertyName = "")
        {
            PropertyChanging?.Invoke(this, new PropertyChangingEventArgs(propertyName));
        }

        /// <summary>
        ///     Occurs when a property value has changed.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        private void OnPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
