/*
 * View model for the BRANODEX-Record login form: it holds the user name, password and error text
 * for binding and checks credentials through the shared AuthenticationService. It reports a cancel
 * through AnnuleerEvent. LoginCommand takes the PasswordBox as its parameter, copies its password
 * into Password and calls Login. Login resets the login state, configures AuthenticationService
 * and, on success, stores PersoonID and sets IsAangemeld. Editing GebruikersNaam or Password
 * afterwards clears that state again.
 */
using BRANODEX.CompositeControls.MVVM;
using BRANODEX.Configuration;
using BRANODEX.Services;
using System;
using System.Windows.Controls;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// This is the login screen logic for BRANODEX-Record; a successful login is reported to the
    /// view through LoginEvent.
    /// </summary>
    public class LoginPMRecordViewModel : ViewModel
    {
        private string gebruikersNaam;
        private string password;
        private string foutmelding;

        private bool usePMRecord = true;
        /// <summary>
        /// True only between a successful Login and the next change to GebruikersNaam or Password.
        /// </summary>
        public bool IsAangemeld { get; private set; }

        public bool SaveLogin { get; private set; }

        private bool saveLoginData = true;
        public int PersoonID { get; private set; }

        public LoginPMRecordViewModel()
        {
            // When the shared configuration already holds an authenticated user, the form starts
            // with that user's credentials.
            if (ConfigService.Current.UserSettings.IsAuthenticated())
            {
                var credentials = ConfigService.Current.Credentials;
                PersoonID = credentials.PersoonId;
                GebruikersNaam = credentials.Gebruikersnaam;
            }
        }

        public event LoginEventHandler LoginEvent;

        public delegate void LoginEventHandler(object sender, LoginEventArgs eventArgs);

        public delegate void AnnuleerEventHandler(object sender, AnnuleerEventArgs eventArgs);

        /// <summary>
        /// Even EventArgs.
        /// </summary>
        public class LoginEventArgs : EventArgs
        {
            public string Text { get; private set; }

            public LoginEventArgs(string s)
            {
                Text = s;
            }
        }

        public class AnnuleerEventArgs : EventArgs
        {
            public string Text { get; private set; }

            public AnnuleerEventArgs(string s)
            {
                Text = s;
            }
        }

        public RelayCommand LoginCommand { get; private set; }

        public event AnnuleerEventHandler AnnuleerEvent;

        public RelayCommand CancelCommand { get; private set; }

        public bool UsePMRecord
        {
            get
            {
                return usePMRecord;
            }
            set
            {
                usePMRecord = value;
                RaisePropertyChanged("UsePMRecord");
            }
        }

        /// <summary>
        /// Haal of zet de gebruikersnaam.
        /// </summary>.
        public string GebruikersNaam
        {
            get
            {
                return gebruikersNaam;
            }
            set
            {
                // Any edit invalidates an earlier login: IsAangemeld becomes false and PersoonID
                // becomes -1, unlike the 0 that Login leaves after a failed check.
                IsAangemeld = false;
                PersoonID = -1;
                gebruikersNaam = value;
                RaisePropertyChanged("GebruikersNaam");
            }
        }

        /// <summary>
        /// Haal of zet het wachtwoord.
        /// </summary>
        public string Password
        {
            get
            {
                return password;
            }
            set
            {
                IsAangemeld = false;
                PersoonID = -1;
                password = value;
                RaisePropertyChanged("Password");
            }
        }

        /// <summary>
        /// Haal of zet foutmelding
        /// </summary>
        public string Foutmelding
        {
            get
            {
                return foutmelding;
            }
            set
            {
                foutmelding = value;
                RaisePropertyChanged("Foutmelding");
            }
        }

        public bool SaveLoginData
        {
            get
            {
                return saveLoginData;
            }
            set
            {
                saveLoginData = value;
                RaisePropertyChanged("SaveLoginData");
            }
        }

        protected override void CreateCommands()
        {
            // The command parameter is expected to be the view's PasswordBox, and the password is
            // read from it, not from a bound property.
            LoginCommand = new RelayCommand(parameter => LoginRecord(parameter as PasswordBox));
            CancelCommand = new RelayCommand(parameter => CancelRecord());
        }

        /// <summary>
        /// Ingelogde gebruiker controleren (watchtwoord, enabld, etc).
        /// </summary>
        /// <param name="passwordBox">Het textveld met het wachtwoord.</param>
        private void LoginRecord(PasswordBox passwordBox)
        {
            // Setting Password first also resets IsAangemeld and PersoonID before Login sets them
            // again.
            Password = passwordBox.Password;
            if (Login(gebruikersNaam, passwordBox.Password))
            {
                LoginEvent?.Invoke(this, new LoginEventArgs("Login BRANODEX-Record"));
            }
        }

        /// <summary>
        /// Controleert de gebruiker en geeft als deze er niet is foutmelding terug.
        /// </summary>
        /// <param name="uid">Id van de gebuiker.</param>
        /// <param name="pwd">Wachtwoord van de gebruiker.</param>
        public bool Login(string uid, string pwd)
        {
            // State is reset before authenticating, so a failed or throwing attempt leaves
            // IsAangemeld false and PersoonID 0.
            Foutmelding = "";
            IsAangemeld = false;
            PersoonID = 0;
            try
            {
                // These options are set on the shared AuthenticationService instance on every call
                // and stay set after it returns; blank passwords are allowed and the day key is
                // not.
                AuthenticationService.Current.ThrowExceptions = false;
                AuthenticationService.Current.AllowDayKey = false;
                AuthenticationService.Current.AllowBlankPassword = true;
                AuthenticationService.Current.LogEmployeeIn = true;
                AuthenticationService.Current.ValidateLoggedInOtherDevice = true;
                AuthenticationService.Current.ValidateEmployeeEnabled = true;
                AuthenticationService.Current.ValidateLicenseUsage = true;
                AuthenticationService.Current.UpdateCredentials = true;

                // A false result sets a visible error message, while an exception lands in the
                // catch, which returns false and leaves Foutmelding empty.
                if (!AuthenticationService.Current.Authenticate(uid, pwd))
                {
                    Foutmelding = "Gebruikersnaam of wachtwoord onjuist";
                    return false;
                }

                PersoonID = AuthenticationService.Current.Credentials.PersoonId;
                IsAangemeld = true;
            }
            catch
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Annuleert de login.
        /// </summary>
        private void CancelRecord()
        {
            // CancelCommand goes through this method to raise AnnuleerEvent; the Cancel override
            // below is empty.
            AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs("Cancel login BRANODEX-Record"));
        }

        protected override void Cancel()
        {
        }
    }
}
