/*
 * Lets the user enter the password for the fixed "admin" account and confirms the dialog only when
 * authentication succeeds. LoginCommand receives the PasswordBox itself as its parameter. Login
 * configures the shared AuthenticationService.Current instance and then authenticates, and the
 * result stays readable afterwards through IsAangemeld.
 */
using BRANODEX;
using BRANODEX.Services;
using System;
using System.Windows.Controls;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	/// <summary>
	/// In deze admin viewmodel kan het "admin" wachtwoord worden ingevoerd.
	/// </summary>
	public class PmAdminWachtwoordViewModel: DialogViewModel
	{
		public bool IsAangemeld { get; private set; }
		public string UserMessage
		{
			get
			{
				return $"Let op: Dit scherm is alleen toegankelijk voor de licentiebeheerder bij u op kantoor, voor het uitvoeren van onderhoudswerkzaamheden.{Environment.NewLine}{Environment.NewLine}Elke aanpassing is ook direct zichtbaar voor iedere medewerker.";
			}
		}

		#region Commands

		public ICommand LoginCommand { get; private set; }

		#endregion Commands

		#region Constructor

		public PmAdminWachtwoordViewModel()
		{
			WindowTitle = "Admin wachtwoord";

			IsReadOnly = true;
			IsOkCancel = false;
			InitialWidth = 400 + 20;
			InitialHeight = 250 + 20;
		}
		#endregion Constructor

		#region Create commands

		protected override void CreateCommands()
		{
			// The command parameter must be the view's PasswordBox; anything else becomes null,
			// and Login then throws when it reads Password.
			LoginCommand = new RelayCommand(param => Login(param as PasswordBox));
		}

		#endregion Create commands

		#region Methods

		private void Login(PasswordBox passwordBox)
		{
			// The shared Current instance is configured just before Authenticate, so this attempt
			// runs without exceptions and without logging an employee in. It also skips the
			// device, enabled-state and license checks and updates no credentials, while day keys
			// and blank passwords are allowed.
			AuthenticationService.Current.ThrowExceptions = false;
			AuthenticationService.Current.AllowDayKey = true;
			AuthenticationService.Current.AllowBlankPassword = true;
			AuthenticationService.Current.LogEmployeeIn = false;
			AuthenticationService.Current.ValidateLoggedInOtherDevice = false;
			AuthenticationService.Current.ValidateEmployeeEnabled = false;
			AuthenticationService.Current.ValidateLicenseUsage = false;
			AuthenticationService.Current.UpdateCredentials = false;
			IsAangemeld = BRANODEX.Services.AuthenticationService.Current.Authenticate("admin", passwordBox.Password);

			// On failure the dialog stays open with IsAangemeld false, so the user can try again.
			if (this.IsAangemeld)
			{
				Confirm();
			}
		}
		#endregion Methods
	}
}
