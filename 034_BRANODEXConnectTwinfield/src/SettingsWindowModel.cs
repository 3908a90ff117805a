using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Twinfield
{
    /// <summary>
    /// Represents the model of the <see cref="SettingsWindow" /> dialog: sign in, pick the company and the
    /// regime, and store them.
    /// </summary>
    public class SettingsWindowModel : INotifyPropertyChanged
    {
        private bool _error;
        private string _message;
        private bool _allUsers;
        private bool _authenticated;
        private Company _selectedCompany;
        private Regime _selectedRegime;

        public SettingsWindowModel(TwinfieldConnectorFactory factory)
        {
            Factory = factory ?? throw new ArgumentNullException(nameof(factory));
            LoginCommand = new RelayCommand(_ => Login());
            SaveCommand = new RelayCommand(_ => Save(), _ => IsAuthenticated && SelectedCompany != null);
            DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.HasCompanyCode());
            CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

            AllUsers = SettingAccessor.GetAllUsers(false);
            SelectedRegime = SettingAccessor.GetRegime(Regime.Generic);
            Message = "Log in bij Twinfield om een administratie te kiezen.";
        }

        public TwinfieldConnectorFactory Factory { get; }

        public ISettingAccessor SettingAccessor => Factory.GetSettingAccessor();

        public bool IsError { get => _error; private set => SetProperty(ref _error, value); }

        public string Message { get => _message; private set => SetProperty(ref _message, value); }

        public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

        public bool IsAuthenticated { get => _authenticated; private set => SetProperty(ref _authenticated, value); }

        public List<Company> Companies { get; } = new List<Company>();

        public Company SelectedCompany { get => _selectedCompany; set => SetProperty(ref _selectedCompany, value); }

        public IEnumerable<Regime> Regimes => (Regime[])Enum.GetValues(typeof(Regime));

        public Regime SelectedRegime { get => _selectedRegime; set => SetProperty(ref _selectedRegime, value); }

        public ICommand LoginCommand { get; }

        public ICommand SaveCommand { get; }

        public ICommand DeleteCommand { get; }

        public ICommand CancelCommand { get; }

        public event EventHandler Canceled;

        private void Login()
        {
            IsError = false;
            IsAuthenticated = false;
            SelectedCompany = null;
            Companies.Clear();
            try
            {
                var authorizationClient = Factory.CreateAuthorizationClient();
                var token = authorizationClient.Login(Factory.GetClientOptions().DefaultScope);
                var clusterUri = authorizationClient.IntrospectToken(token.Value).GetClusterUri();
                using (var apiClient = Factory.CreateApiClient(clusterUri, token.Value))
                {
                    Companies.AddRange(apiClient.GetCompanies().OrderBy(c => c.Name, StringComparer.OrdinalIgnoreCase));
                }
                OnPropertyChanged(nameof(Companies));
                if (Companies.Count == 0)
                {
                    Message = "Geen administraties gevonden.";
                    return;
                }
                SelectedCompany = Companies.FirstOrDefault(c => c.Code == SettingAccessor.GetCompanyCode());
                Message = "Kies de administratie en het regime.";
                IsAuthenticated = true;
            }
            catch (Exception ex) when (ex is AuthorizationClientException || ex is ApiClientException)
            {
                IsError = true;
                Message = ex.Message;
            }
            catch (Exception)
            {
                IsError = true;
                Message = "Er is een niet nader gespecificeerde fout opgetreden bij het benaderen van Twinfield.";
            }
        }

        private void Save()
        {
            SettingAccessor.SetCompanyCode(SelectedCompany.Code);
            SettingAccessor.SetRegime(SelectedRegime);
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
