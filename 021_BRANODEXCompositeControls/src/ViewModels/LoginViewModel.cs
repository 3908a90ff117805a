/*
 * Drives a login dialog: it collects a username and a SecureString password, validates them, and
 * passes them to the AuthenticationService when LoginCommand runs. Validation results are cached
 * through IsValidated. Any property change not raised from inside Validate resets that cache, so
 * IsValid re-validates on its next read. A successful login stores the service's credentials in
 * the user settings and raises LoggedIn. Authentication errors become a message in ErrorMessage,
 * and other exceptions open an error dialog. Owners react through the LoggingIn, LoggedIn and
 * Canceled events.
 */
using BRANODEX.Configuration;
using BRANODEX.Services;
using System;
using System.ComponentModel;
using System.Net;
using System.Security;
using System.Windows.Input;

namespace BRANODEX.CompositeControls.ViewModels
{
    public class LoginViewModel : ValidatableViewModel
    {
        private readonly AuthenticationService _authenticationService;

        private string _username;
        private SecureString _securePassword;
        private bool _allowBlankPassword;
        private bool _rememberMe;
        private bool _rememberMeVisible;
        private string _errorMessage;

        public virtual DialogHeaderViewModel DialogHeader { get; protected set; } = new DialogHeaderViewModel
        {
            Title = "Aanmelden BRANODEX-Record"
        };

        public LoginViewModel()
        {
            // This is hooked first so that every later property change, including those from bound
            // fields, clears IsValidated.
            PropertyChanged += Login_PropertyChanged;

            // The service is taken once from AuthenticationService.Current and reused for every
            // login attempt.
            _authenticationService = AuthenticationService.Current;

            InitializeCommands();
        }

        private void InitializeCommands()
        {
            // The login button's enabled state comes from CanLogin, which reads IsValid.
            LoginCommand = new RelayCommand(execute => Login(), canExecute => CanLogin());
            CancelCommand = new RelayCommand(execute => Cancel());
        }

        public virtual string Username
        {
            get { return _username; }
            set { SetProperty(ref _username, value, nameof(Username)); }
        }

        public virtual SecureString SecurePassword
        {
            get { return _securePassword; }
            set { SetProperty(ref _securePassword, value, nameof(SecurePassword)); }
        }

        public virtual bool AllowBlankPassword
        {
            get { return _allowBlankPassword; }
            set { SetProperty(ref _allowBlankPassword, value, nameof(AllowBlankPassword)); }
        }

        public virtual bool RememberMe
        {
            get { return _rememberMe; }
            set { SetProperty(ref _rememberMe, value, nameof(RememberMe)); }
        }

        public virtual bool IsRememberMeVisible
        {
            get { return _rememberMeVisible; }
            set { SetProperty(ref _rememberMeVisible, value, nameof(IsRememberMeVisible)); }
        }

        /// <summary>
        /// Stored credentials are read on every query. No change notification is raised for this
        /// property when Login stores new credentials.
        /// </summary>
        public virtual bool IsAuthenticated => (ConfigService.Current.UserSettings.GetCredentials()) != null;

        public virtual string ErrorMessage
        {
            get { return _errorMessage; }
            set { SetProperty(ref _errorMessage, value, nameof(ErrorMessage)); }
        }

        public override string this[string propertyName]
        {
            get
            {
                // Bindings query this through IDataErrorInfo. For example, a Username of "  "
                // yields the required-name message. With AllowBlankPassword true, an empty
                // password yields an empty string. Any other property name yields an empty string.
                string validationMessage = string.Empty;
                switch (propertyName)
                {
                    case "Username":
                        if (string.IsNullOrWhiteSpace(Username))
                        {
                            validationMessage = "Gebruikersnaam is verplicht";
                        }
                        break;
                    case "SecurePassword":
                        if (!AllowBlankPassword) // This can't be checked when AllowBlankPassword is true
                        {
                            if (SecurePassword == null || SecurePassword.Length == 0)
                            {
                                validationMessage = "Wachtwoord is verplicht";
                            }
                        }
                        break;
                }
                return validationMessage;
            }
        }

        /// <summary>
        /// Combines IsPropertyValid, which checks data annotations, with the indexer rules, which
        /// also supply the messages bindings display.
        /// </summary>
        protected override bool Validate()
        {
            // Each field must pass both the attribute validation and the indexer rule.
            bool validUsername = this.IsPropertyValid("Username") && string.IsNullOrEmpty(this["Username"]);
            bool validPassword = this.IsPropertyValid("SecurePassword") && string.IsNullOrEmpty(this["SecurePassword"]);
            bool isValid = validUsername &&
                           validPassword;

            // Raising Username and SecurePassword makes bindings re-query the indexer, so error
            // visuals appear. IsUpdating stays true around these raises so Login_PropertyChanged
            // does not reset IsValidated while it is being computed.
            IsUpdating = true;

            OnPropertyChanged("Username");
            OnPropertyChanged("SecurePassword");

            IsUpdating = false;

            // Setting this last lets IsValid reuse the result until the next property change.
            IsValidated = true;

            return isValid;
        }

        public virtual ICommand LoginCommand { get; protected set; }

        protected virtual bool CanLogin()
        {
            // IsValid runs Validate only after the cache was reset, so repeated CanLogin queries
            // between changes are cheap.
            return IsEnabled && !IsReadOnly &&
                   IsValid;
        }

        protected virtual void Login()
        {
            // LoggingIn fires before the previous ErrorMessage is cleared and before the service
            // is called.
            OnLoggingIn(EventArgs.Empty);

            // Clearing the message is itself a property change, so it also resets IsValidated.
            ErrorMessage = null;

            try
            {
                // These settings are reassigned on every attempt. With ThrowExceptions set,
                // failures are handled by the AuthenticatieException catch below.
                _authenticationService.ThrowExceptions = true;

                _authenticationService.AllowDayKey = false;
                _authenticationService.AllowBlankPassword = AllowBlankPassword;
                _authenticationService.LogEmployeeIn = true;
                _authenticationService.ValidateLoggedInOtherDevice = true;
                _authenticationService.ValidateLicenseUsage = true;
                _authenticationService.UpdateCredentials = true;

                // NetworkCredential converts the SecureString into the plain string the service
                // takes. If Authenticate returns false without throwing, no message is set and no
                // event is raised.
                if (_authenticationService.Authenticate(Username, new NetworkCredential(string.Empty, SecurePassword).Password))
                {
                    // Credentials are saved only after a successful login, and IsAuthenticated
                    // then reports them.
                    ConfigService.Current.UserSettings.SetCredentials(_authenticationService.Credentials);

                    OnLoggedIn(EventArgs.Empty);
                }
            }
            catch (AuthenticatieException e)
            {
                // EmployeeNotFound and PasswordIncorrect share one message. Any code not listed
                // gets the generic message.
                switch (e.ErrorCode)
                {
                    case AuthenticatieError.EmployeeNotFound:
                    case AuthenticatieError.PasswordIncorrect:
                        ErrorMessage = "Gebruikersnaam of wachtwoord onjuist";
                        break;
                    case AuthenticatieError.MultiLogin:
                        ErrorMessage = "Account reeds aangemeld op ander apparaat";
                        break;
                    case AuthenticatieError.IsNotActive:
                        ErrorMessage = "Account is niet actief";
                        break;
                    case AuthenticatieError.ConcurrentUsageExceed:
                        ErrorMessage = "Maximum aantal gebruikers is overschreden";
                        break;
                    default:
                        ErrorMessage = "Er is een onverwachte fout opgetreden";
                        break;
                }
            }
            catch (Exception exception)
            {
                // Any other exception is shown in a dialog with its full ToString text, and
                // ErrorMessage stays null.
                Show.Dialog.Error("Er is een onverwachte fout opgetreden bij het inloggen", exception.ToString());
            }
        }

        public virtual ICommand CancelCommand { get; protected set; }

        protected virtual void Cancel()
        {
            OnCanceled(EventArgs.Empty);
        }

        public event EventHandler LoggingIn;

        protected virtual void OnLoggingIn(EventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            // The handler is copied to a local so that an unsubscribe between the null check and
            // the call cannot make it null.
            EventHandler handler = LoggingIn;
            if (handler != null)
            {
                handler(this, eventArgs);
            }
        }

        public event EventHandler LoggedIn;

        protected virtual void OnLoggedIn(EventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            EventHandler handler = LoggedIn;
            if (handler != null)
            {
                handler(this, eventArgs);
            }
        }

        public event EventHandler Canceled;

        protected virtual void OnCanceled(EventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            EventHandler handler = Canceled;
            if (handler != null)
            {
                handler(this, eventArgs);
            }
        }

        private void Login_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            // Changes raised from Validate are skipped. Otherwise the cached validation result is
            // dropped, so the next IsValid read runs Validate again.
            if (IsUpdating)
            {
                return;
            }

            IsValidated = false;
        }
    }
}
