/*
 * Backs a dialog in which a staff member changes their password. Each PasswordBox is passed as a
 * command parameter, and its Password is copied into a field. Both new-password entries are
 * rechecked on every change, and confirming is allowed once the new password is non-blank and the
 * two entries match. Confirm sets options on AuthenticationService.Current and asks it to change
 * the password. The dialog closes only when that call succeeds; otherwise the current-password
 * field is flagged.
 */
using System.Linq;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Services;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class WachtwoordEditViewModel : DialogViewModel
	{
		private int gebruikerID;
		private BRANODEX.Domain.Personeelslid gebruiker;

		private string huidigWachtwoord;
		private string nieuwWachtwoord;
		private string nieuwWachtwoord2;

		private bool isHuidigWachtwoordError;
		/// <summary>
		/// Both start as true, so Confirm is disabled until the new-password fields have been
		/// filled in.
		/// </summary>
		private bool isNieuwWachtwoordError = true;
		private bool isNieuwWachtwoord2Error = true;

		private string userMessage;

		#region public bool IsHuidigWachtwoordError

		public bool IsHuidigWachtwoordError
		{
			get => isHuidigWachtwoordError;
		    set
			{
				isHuidigWachtwoordError = value;
                RaisePropertyChanged(nameof(IsHuidigWachtwoordError));
			}
		}

		#endregion public bool IsHuidigWachtwoordError

		#region public bool IsNieuwWachtwoordError

		public bool IsNieuwWachtwoordError
		{
			get => isNieuwWachtwoordError;
		    set
			{
				isNieuwWachtwoordError = value;
                RaisePropertyChanged(nameof(IsNieuwWachtwoordError));
			}
		}

		#endregion public bool IsNieuwWachtwoordError

		#region public bool IsNieuwWachtwoord2Error

		public bool IsNieuwWachtwoord2Error
		{
			get => isNieuwWachtwoord2Error;
		    set
			{
				isNieuwWachtwoord2Error = value;
                RaisePropertyChanged(nameof(IsNieuwWachtwoord2Error));
			}
		}

		#endregion public bool IsNieuwWachtwoord2Error

		#region public string UserMessage

		public string UserMessage
		{
			get => userMessage;
		    set
			{
				userMessage = value;
                RaisePropertyChanged(nameof(UserMessage));
			}
		}

		#endregion public string UserMessage

		#region public ICommand HuidigWachtwoordCommand

		public ICommand HuidigWachtwoordCommand { get; private set; }

		#endregion public ICommand HuidigWachtwoordCommand

		#region public ICommand NieuwWachtwoordCommand

		public ICommand NieuwWachtwoordCommand { get; private set; }

		#endregion public ICommand NieuwWachtwoordCommand

		#region public ICommand NieuwWachtwoord2Command

		public ICommand NieuwWachtwoord2Command { get; private set; }

		#endregion public ICommand NieuwWachtwoord2Command

		#region public WachtwoordEditViewModel(int gebruikerID)

		public WachtwoordEditViewModel(int gebruikerID)
			: base()
		{
			WindowTitle = "Wachtwoord wijzigen";

			InitialWidth = 400;
			InitialHeight = 300;

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/PasswordEdit48.png";

			this.gebruikerID = gebruikerID;
            // Switches off the inherited entity-validation flag; CanConfirm here depends only on
            // the password checks.
            isEntityValidationEnabled = false;
        }

		#endregion public WachtwoordEditViewModel(int gebruikerID)

		#region protected override void CreateCommands()

		protected override void CreateCommands()
		{
			HuidigWachtwoordCommand = new RelayCommand((param) =>
			{
				// The parameter must be a PasswordBox, or the cast throws. Editing the current
				// password clears an earlier mismatch error and its message.
				huidigWachtwoord = ((PasswordBox)param).Password;

				IsHuidigWachtwoordError = false;
				UserMessage = null;
			});

			NieuwWachtwoordCommand = new RelayCommand((param) =>
			{
				nieuwWachtwoord = ((PasswordBox)param).Password;
				// Both new-password fields are checked on each change, so editing the first entry
				// also updates the match error on the second.
				ValidateNieuwWachtwoord();
			});

			NieuwWachtwoord2Command = new RelayCommand((param) =>
			{
				nieuwWachtwoord2 = ((PasswordBox)param).Password;
				ValidateNieuwWachtwoord();
			});
		}

		#endregion protected override void CreateCommands()

		#region protected override void LoadData()

		protected override void LoadData()
		{
			// Gets null when no staff member has this ID, in which case Confirm does nothing.
			gebruiker = DbContext.Personeel.SingleOrDefault(p => p.ID == gebruikerID);

			base.LoadData();
		}

		#endregion protected override void LoadData()

		#region private void ValidateNieuwWachtwoord()

		private void ValidateNieuwWachtwoord()
		{
			// An empty, null or whitespace-only new password is an error. The repeat entry must be
			// exactly equal, so "abc" and "abd" flag the second field.
			IsNieuwWachtwoordError = string.IsNullOrWhiteSpace(nieuwWachtwoord);
			IsNieuwWachtwoord2Error = (nieuwWachtwoord2 != nieuwWachtwoord);
		}

		#endregion private void ValidateNieuwWachtwoord()

		#region protected override bool CanConfirm()

		protected override bool CanConfirm()
		{
			return !IsNieuwWachtwoordError && !IsNieuwWachtwoord2Error;
		}

		#endregion protected override bool CanConfirm()

		#region protected override void Confirm()

		protected override void Confirm()
		{
			if (gebruiker == null) return;

			// These options are set on the shared Current instance immediately before
			// ChangePassword, so they apply to this call.
			AuthenticationService.Current.ThrowExceptions = false;
			AuthenticationService.Current.AllowDayKey = false;
			AuthenticationService.Current.AllowBlankPassword = true;
			AuthenticationService.Current.LogEmployeeIn = true;
			AuthenticationService.Current.UpdateCredentials = true;

			// huidigWachtwoord stays null if the field was never edited. On failure the dialog
			// stays open, the current-password field is marked and the user sees the mismatch
			// message.
			if (AuthenticationService.Current.ChangePassword(huidigWachtwoord, nieuwWachtwoord))
			{
				base.Confirm();
			}
			else
			{
				IsHuidigWachtwoordError = true;

				UserMessage =
					"De inhoud van het veld 'Huidig wachtwoord' komt niet overeen met uw huidige wachtwoord. " +
					"\r\nHet wachtwoord is hoofdlettergevoelig.";
			}
		}

		#endregion protected override void Confirm()
	}
}
