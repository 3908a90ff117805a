using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.ServiceModel;
using System.Windows.Input;
using BRANODEX.Connect.Yuki.Services;

namespace BRANODEX.Connect.Yuki
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: the access key (stored encrypted) and
    /// the administration, picked from those the key opens.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private string _accessKey;
        private string _message;
        private bool _allUsers;
        private Administration _selectedAdministration;

        public SettingsWindowModel(ISettingAccessor settingAccessor, IClientFactory clientFactory)
        {
            SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
            ClientFactory = clientFactory ?? throw new ArgumentNullException(nameof(clientFactory));
            LoginCommand = new RelayCommand(_ => Login(), _ => !string.IsNullOrWhiteSpace(AccessKey));
            SaveCommand = new RelayCommand(_ => Save(), _ => SelectedAdministration != null);
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.Has("AccessKey"));
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

            AccessKey = SettingAccessor.ValueOf<string>("AccessKey", null);
            AllUsers = SettingAccessor.ValueOf("AllUsers", false);
            Message = "Vul de toegangssleutel van Yuki in en haal de administraties op.";
        }

        public ISettingAccessor SettingAccessor { get; }

        private IClientFactory ClientFactory { get; }

        public string AccessKey { get => _accessKey; set => SetProperty(ref _accessKey, value); }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

        public List<Administration> Administrations { get; } = new List<Administration>();

        public Administration SelectedAdministration { get => _selectedAdministration; set => SetProperty(ref _selectedAdministration, value); }

        public ICommand LoginCommand { get; }

        public ICommand SaveCommand { get; }

        public ICommand DeleteCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Canceled;

        private void Login()
        {
            SelectedAdministration = null;
            Administrations.Clear();
            try
            {
                Administrations.AddRange(ClientFactory.CreateClient(AccessKey.Trim()).GetAdministrations().OrderBy(a => a.Name, StringComparer.OrdinalIgnoreCase));
                OnPropertyChanged(nameof(Administrations));
                var administrationId = SettingAccessor.ValueOf<string>("AdministrationId", null);
                SelectedAdministration = Administrations.FirstOrDefault(a => a.Id == administrationId);
                Message = Administrations.Count == 0 ? "Geen administraties gevonden." : "Kies de administratie.";
            }
            catch (Exception ex) when (ex is UnauthorizedAccessException || ex is CommunicationException)
            {
                Message = ex.Message;
            }
        }

        private void Save()
        {
            SettingAccessor.SetValueOf("AccessKey", AccessKey.Trim());
            SettingAccessor.SetValueOf("AdministrationId", SelectedAdministration.Id);
            SettingAccessor.SetValueOf("AllUsers", AllUsers);
            SettingAccessor.Save();
        }

        private void Delete()
        {
            SettingAccessor.SetValueOf("AllUsers", AllUsers);
            SettingAccessor.Delete();
        }

        public event PropertyChangedEventHandler PropertyChanged;

        private void SetProperty<T>(ref T property, T value, [CallerMemberName] string propertyName = "")
        {
            property = value;
            OnPropertyChanged(propertyName);
        }

        private void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
