using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Input;
using BRANODEX.Connect.ExactOnline.Rest;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.ExactOnline
{
	/// <summary>
	/// Represents the model of the <see cref="SettingsWindow" /> dialog: sign in and out, pick the division and
	/// whether balances count entries not yet processed, and store the choice.
	/// </summary>
	public class SettingsWindowModel : INotifyPropertyChanged
	{
		private string _message;
		private string _messageText;
		private bool _authenticated;
		private Division _selectedDivision;
		private bool _afterEntry;
		private bool _allUsers;

		public SettingsWindowModel(ExactOnlineConnectorFactory factory)
		{
			Factory = factory ?? throw new ArgumentNullException(nameof(factory));
			LoginCommand = new RelayCommand(_ => Login());
			LogoutCommand = new RelayCommand(_ => Logout(), _ => IsAuthenticated);
			SaveCommand = new RelayCommand(_ => Save(), _ => IsAuthenticated && SelectedDivision != null);
			DeleteCommand = new RelayCommand(_ => Delete(), _ => SettingAccessor.HasDivision());
			CancelCommand = new RelayCommand(_ => Canceled?.Invoke(this, EventArgs.Empty));

			AfterEntry = SettingAccessor.GetAfterEntry();
			AllUsers = SettingAccessor.GetAllUsers();
			RefreshStatus(GetStoredAccessToken());
		}

		public ExactOnlineConnectorFactory Factory { get; }

		public ISettingAccessor SettingAccessor => Factory.GetSettingAccessor();

		public string Message { get => _message; private set => SetProperty(ref _message, value); }

		public string MessageText { get => _messageText; private set => SetProperty(ref _messageText, value); }

		public bool IsAuthenticated { get => _authenticated; private set => SetProperty(ref _authenticated, value); }

		public List<Division> Divisions { get; } = new List<Division>();

		public Division SelectedDivision { get => _selectedDivision; set => SetProperty(ref _selectedDivision, value); }

		public bool AfterEntry { get => _afterEntry; set => SetProperty(ref _afterEntry, value); }

		public bool AllUsers { get => _allUsers; set => SetProperty(ref _allUsers, value); }

		public ICommand LoginCommand { get; }

		public ICommand LogoutCommand { get; }

		public ICommand SaveCommand { get; }

		public ICommand DeleteCommand { get; }

		public ICommand CancelCommand { get; }

		public event EventHandler Canceled;

		private IAccessToken GetStoredAccessToken()
		{
			var options = Factory.GetClientOptions();
			return Factory.GetAccessTokenRepository().Get(Factory.GetIdentityModelConfiguration().Issuer.Authority, options.ClientId, options.DefaultScope);
		}

		private void Login()
		{
			try
			{
				RefreshStatus(Factory.CreateAuthorizationClient().Login(null));
			}
			catch (Exception ex)
			{
				Message = "Inloggen bij Exact Online is niet gelukt.";
				MessageText = ex.Message;
			}
		}

		private void Logout()
		{
			var options = Factory.GetClientOptions();
			Factory.GetAccessTokenRepository().Remove(Factory.GetIdentityModelConfiguration().Issuer.Authority, options.ClientId, options.DefaultScope);
			RefreshStatus(null);
		}

		private void RefreshStatus(IAccessToken accessToken)
		{
			IsAuthenticated = false;
			SelectedDivision = null;
			Divisions.Clear();
			if (accessToken == null || accessToken.IsExpired())
			{
				Message = "Niet ingelogd.";
				MessageText = "Log in bij Exact Online om een administratie te kiezen.";
				return;
			}
			try
			{
				var restClient = Factory.CreateRestClient(accessToken.Value);
				var me = restClient.GetMe();
				Divisions.AddRange(restClient.GetDivisions(me.DivisionCode).OrderBy(d => d.Name, StringComparer.OrdinalIgnoreCase));
				OnPropertyChanged(nameof(Divisions));
				SelectedDivision = Divisions.FirstOrDefault(d => d.Code == SettingAccessor.GetDivision());
				Message = "Ingelogd als";
				MessageText = me.Name;
				IsAuthenticated = true;
			}
			catch (Exception ex)
			{
				Message = "De aanmelding bij Exact Online kon niet worden gecontroleerd.";
				MessageText = ex.Message;
			}
		}

		private void Save()
		{
			SettingAccessor.SetDivision(SelectedDivision.Code);
			SettingAccessor.SetAfterEntry(AfterEntry);
			SettingAccessor.SetAllUsers(AllUsers);
			SettingAccessor.Save();
		}

		private void Delete()
		{
			SettingAccessor.SetAllUsers(AllUsers);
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
