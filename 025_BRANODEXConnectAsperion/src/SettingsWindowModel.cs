using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Asperion
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: sign in, pick the administration and
    /// store it.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private bool _error;
        private string _message;
        private bool _allUsers;
        private bool _authenticated;
        private Administration _selectedAdministration;

        public SettingsWindowModel(AsperionConnectorFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            LoginCommand = new RelayCommand(_ => Login());
            SaveCommand = new RelayCommand(_ => Save(), _ => IsAuthenticated && SelectedAdministration != null);
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.HasAdministration());
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

            AllUsers = SettingAccessor.GetAllUsers(false);
            Message = "Log in bij Asperion om een administratie te kiezen.";
        }

        public AsperionConnectorFactory Factory { get; }

        public ISettingAccessor SettingAccessor => Factory.GetSettingAccessor();

        public bool IsError { get => _error; private set => SetProperty(ref _error, value); }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

        public bool IsAuthenticated { get => _authenticated; private set => SetProperty(ref _authenticated, value); }

        public List<Administration> Administrations { get; } = new List<Administration>();

        public Administration SelectedAdministration { get => _selectedAdministration; set => SetProperty(ref _selectedAdministration, value); }

        public ICommand LoginCommand { get; }

        public ICommand SaveCommand { get; }

        public ICommand DeleteCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Canceled;

        private void Login()
        {
            IsError = false;
            IsAuthenticated = false;
            SelectedAdministration = null;
            Administrations.Clear();
            try
            {
                var accessToken = Factory.CreateAuthorizationClient().Login(null);
                var apiClient = Factory.CreateApiClient(accessToken.Value);
                Administrations.AddRange(apiClient.GetAdministrations().OrderBy(a => a.Name, StringComparer.OrdinalIgnoreCase));
                OnPropertyChanged(nameof(Administrations));
                if (Administrations.Count == 0)
                {
                    Message = "Geen administraties gevonden.";
                    return;
                }
                SelectedAdministration = Administrations.FirstOrDefault(a => a.Id == SettingAccessor.GetAdministration());
                Message = "Kies de administratie.";
                IsAuthenticated = true;
            }
            catch (AuthorizationClientException ex)
            {
                IsError = true;
                Message = ex.Message;
            }
            catch (Exception)
            {
                IsError = true;
                Message = "Er is een niet nader gespecificeerde fout opgetreden bij het benaderen van Asperion.";
            }
        }

        private void Save()
        {
            SettingAccessor.SetAdministration(SelectedAdministration.Id);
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
            if (EqualityComparer<T>.Default.Equals(property, value))
            {
                return;
            }
            property = value;
            OnPropertyChanged(propertyName);
        }

        private void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
