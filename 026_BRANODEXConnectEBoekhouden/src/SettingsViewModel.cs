using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.Connect.EBoekhouden.Services;

namespace BRANODEX.Connect.EBoekhouden
{
    /// <summary>
    /// Model of the <see cref="SettingsView" />: the user name and both security codes, checked by opening a
    /// session and looking up the administration, and stored (the codes encrypted) for the customer.
    /// </summary>
    public class SettingsViewModel : INotifyPropertyChanged
    {
        private string _userName;
        private string _securityCode1;
        private string _securityCode2;
        private string _message;
        private string _messageText;
        private bool _allUsers;

        public SettingsViewModel(ISettingAccessor settingAccessor, IServiceClient serviceClient)
        {
            SettingAccessor = settingAccessor ?? throw new ArgumentNullException(nameof(settingAccessor));
            ServiceClient = serviceClient ?? throw new ArgumentNullException(nameof(serviceClient));

            UserName = SettingAccessor.ValueOf<string>("UserName");
            SecurityCode1 = SettingAccessor.ValueOf<string>("SecurityCode1");
            SecurityCode2 = SettingAccessor.ValueOf<string>("SecurityCode2");
            AllUsers = SettingAccessor.ValueOf("AllUsers", false);

            LoginCommand = new RelayCommand(_ => Login(), _ => CanLogin());
            SaveCommand = new RelayCommand(_ => Save(), _ => CanLogin());
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.Has("UserName"));
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));
        }

        public ISettingAccessor SettingAccessor { get; }

        private IServiceClient ServiceClient { get; }

        public string UserName { get => _userName; set => SetProperty(ref _userName, value); }

        public string SecurityCode1 { get => _securityCode1; set => SetProperty(ref _securityCode1, value); }

        public string SecurityCode2 { get => _securityCode2; set => SetProperty(ref _securityCode2, value); }

        public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public string MessageText { get => _messageText; private set => SetProperty(ref _messageText, value); }

        public ICommand LoginCommand { get; }

        public ICommand SaveCommand { get; }

        public ICommand DeleteCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Canceled;

        private bool CanLogin()
        {
            return !string.IsNullOrWhiteSpace(UserName) && !string.IsNullOrWhiteSpace(SecurityCode1) && !string.IsNullOrWhiteSpace(SecurityCode2);
        }

        private void Login()
        {
            try
            {
                using (var session = ServiceClient.CreateSession(UserName.Trim(), SecurityCode1.Trim(), SecurityCode2.Trim()))
                {
                    var administration = session.GetAdministration();
                    Message = "Verbonden";
                    MessageText = administration == null ? string.Empty : $"{administration.CompanyName} ({administration.City})";
                }
            }
            catch (ServiceClientException ex)
            {
                Message = "Niet verbonden";
                MessageText = ex.Message;
            }
        }

        private void Save()
        {
            SettingAccessor.SetValueOf("UserName", UserName.Trim());
            SettingAccessor.SetValueOf("SecurityCode1", SecurityCode1.Trim());
            SettingAccessor.SetValueOf("SecurityCode2", SecurityCode2.Trim());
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
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
