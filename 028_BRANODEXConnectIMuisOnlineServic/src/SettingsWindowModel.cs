using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Input;

namespace BRANODEX.Connect.IMuisOnline
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: the environment code, checked by
    /// signing in on it, and stored.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private string _environmentCode;
        private string _message;
        private bool _allUsers;
        private bool _verified;

        public SettingsWindowModel(ISettingAccessor settingAccessor, IServiceClient serviceClient)
        {
            SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
            ServiceClient = serviceClient ?? throw new ArgumentNullException(nameof(serviceClient));
            VerifyCommand = new RelayCommand(_ => Verify(), _ => !string.IsNullOrWhiteSpace(EnvironmentCode));
            SaveCommand = new RelayCommand(_ => Save(), _ => IsVerified);
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.HasEnvironmentCode());
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

            EnvironmentCode = SettingAccessor.GetEnvironmentCode();
            AllUsers = SettingAccessor.GetAllUsers();
            Message = "Vul de omgevingscode van iMUIS Online in en controleer hem.";
        }

        private ISettingAccessor SettingAccessor { get; }
        private IServiceClient ServiceClient { get; }

        public string EnvironmentCode { get => _environmentCode; set { SetProperty(ref _environmentCode, value); IsVerified = false; } }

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
                using (ServiceClient.CreateSession(EnvironmentCode.Trim()))
                {
                }
                Message = "Inloggen op de omgeving is gelukt.";
                IsVerified = true;
            }
            catch (Exception ex) when (ex is ServiceClientException || ex is System.ServiceModel.CommunicationException)
            {
                Message = ex.Message;
            }
        }

        private void Save()
        {
            SettingAccessor.SetEnvironmentCode(EnvironmentCode.Trim());
            SettingAccessor.SetAllUsers(AllUsers);
            SettingAccessor.Save();
            Canceled?.Invoke(this, EventArgs.Empty);
        }

        private void Delete()
        {
            SettingAccessor.SetAllUsers(AllUsers);
            SettingAccessor.Delete();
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
