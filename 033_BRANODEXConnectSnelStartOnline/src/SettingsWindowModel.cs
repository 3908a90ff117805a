using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: the client key of the administration,
    /// checked by asking the API for the administration's own relation, and stored encrypted.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private string _clientKey;
        private string _message;
        private bool _allUsers;
        private bool _verified;

        public SettingsWindowModel(SnelStartOnlineConnectorFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            VerifyCommand = new RelayCommand(_ => Verify(), _ => !string.IsNullOrWhiteSpace(ClientKey));
            SaveCommand = new RelayCommand(_ => Save(), _ => IsVerified);
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.HasClientKey());
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

            ClientKey = SettingAccessor.GetClientKey();
            AllUsers = SettingAccessor.GetAllUsers();
            Message = "Vul de koppelsleutel van de SnelStart administratie in en controleer hem.";
        }

        public SnelStartOnlineConnectorFactory Factory { get; }

        private SnelStartSettingAccessor SettingAccessor => Factory.GetSettingAccessor();

        public string ClientKey { get => _clientKey; set { SetProperty(ref _clientKey, value); IsVerified = false; } }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

        public bool IsVerified { get => _verified; private set => SetProperty(ref _verified, value); }

        public ICommand VerifyCommand { get; }

        public ICommand SaveCommand { get; }

        public ICommand DeleteCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Canceled;

        private void Verify()
        {
            try
            {
                var accessToken = Factory.CreateAuthorizationClient().GetClientKeyToken(ClientKey.Trim());
                if (accessToken == null)
                {
                    Message = "SnelStart heeft de koppelsleutel niet geaccepteerd.";
                    return;
                }
                var relation = Factory.CreateApiClient(accessToken.Value).GetOwnedRelation();
                Message = relation == null ? "De koppelsleutel is geaccepteerd." : $"Gekoppeld aan {relation.Name}.";
                IsVerified = true;
            }
            catch (Exception ex) when (ex is AuthorizationClientException || ex is UnsupportedGrantTypeException || ex is ApiClientException)
            {
                Message = ex.Message;
            }
        }

        private void Save()
        {
            SettingAccessor.SetClientKey(ClientKey.Trim()).SetAllUsers(AllUsers).Save();
            Canceled?.Invoke(this, EventArgs.Empty);
        }

        private void Delete()
        {
            SettingAccessor.SetAllUsers(AllUsers).Delete();
            Canceled?.Invoke(this, EventArgs.Empty);
        }

        public event PropertyChangedEventHandler PropertyChanged;

        private void SetProperty<T>(ref T property, T value, [CallerMemberName] string propertyName = "")
        {
            property = value;
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
