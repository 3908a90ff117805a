using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Visma
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: whether a stored sign-in exists and
    /// for which user and company, with commands to sign in and out.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private string _message;
        private string _messageText;

        public SettingsWindowModel(VismaConnectorFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            LoginCommand = new RelayCommand(_ => Login());
            LogoutCommand = new RelayCommand(_ => Logout());
            CancelCommand = new RelayCommand(_ => Closing?.Invoke(this, EventArgs.Empty));
            RefreshStatus();
        }

        public VismaConnectorFactory Factory { get; }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public string MessageText { get => _messageText; private set => SetProperty(ref _messageText, value); }

        public ICommand LoginCommand { get; }

        public ICommand LogoutCommand { get; }

        public ICommand CancelCommand { get; }

        /// <summary>
        /// Asks the window to close.
        /// </summary>
        public event EventHandler Closing;

        private void Login()
        {
            try
            {
                Factory.CreateAuthorizationClient().Login(null);
            }
            catch (Exception ex)
            {
                Message = "Inloggen bij Visma eAccounting is niet gelukt.";
                MessageText = ex.Message;
                return;
            }
            RefreshStatus();
        }

        private void Logout()
        {
            var options = Factory.GetClientOptions();
            Factory.GetAccessTokenRepository().Remove(Factory.GetIdentityModelConfiguration().Issuer.Authority, options.ClientId, options.DefaultScope);
            RefreshStatus();
        }

        private void RefreshStatus()
        {
            try
            {
                var accessToken = Factory.GetAccessTokenRepository().GetAccessToken(Factory);
                if (accessToken == null || accessToken.IsExpired())
                {
                    Message = "Niet ingelogd.";
                    MessageText = "Log in bij Visma eAccounting.";
                    return;
                }
                var apiClient = Factory.CreateApiClient(accessToken.Value);
                Message = $"Ingelogd als {apiClient.GetCurrentUser()}.";
                MessageText = $"Administratie: {apiClient.GetCompanySettings()}.";
            }
            catch (Exception ex)
            {
                Message = "De aanmelding bij Visma eAccounting kon niet worden gecontroleerd.";
                MessageText = ex.Message;
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        private void SetProperty<T>(ref T property, T value, [CallerMemberName] string propertyName = "")
        {
            property = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
