/*
 * Starts the invoicing module. The constructor reads command-line arguments to choose an optional
 * single-page view model; when none is chosen, it enforces a single running instance through a
 * named mutex. OnStartup then loads the signed-in staff member, checks licences, rights and
 * database version through CanStart, updates the database and opens the main window.
 * HandleException sends each unhandled exception to a handler for its type, and most of these show
 * a Dutch message and end the process. A font dialog and its bindable FontSettings model let the
 * user pick family, size, style and colour, and hand back a ReportFont.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity.Core;
using System.Data.Entity.Validation;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Facturatie.Domain;
using BRANODEX.Services;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using PM_Facturatie.Windows;
using Entities = BRANODEX.Facturatie.Domain.Entities;
using Personeelslid = BRANODEX.Facturatie.Domain.Personeelslid;
using HelperService = PM_Facturatie.BusinessLogic.HelperService;

namespace PM_Facturatie
{

	public partial class App : Application
	{

		/// <summary>
		/// Set in the constructor, before OnStartup runs. Null means the normal main window;
		/// non-null means a single page opened through "-f".
		/// </summary>
		private PM_Facturatie.MVVM.WindowViewModel startupViewModel;
		private Mutex singletonAppMutex;
		/// <summary>
		/// These are the defaults unless GetStartupViewModel replaces them. Field initializers run
		/// before the constructor body, so that replacement is what CanStart later reads.
		/// </summary>
		private LicentieID[] requiredLicenties = { LicentieID.Facturatie };
		private AutorisatieObjectID[] requiredAutorisatie = { AutorisatieObjectID.Facturatie };


		#region " API "

		[DllImport("user32.dll")]
			private static extern bool ShowWindowAsync(HandleRef hWnd, int nCmdShow);

		[DllImport("user32.dll")]
			private static extern bool SetForegroundWindow(IntPtr hWnd);

		/// <summary>
		/// Show-window command value passed to ShowWindowAsync to restore a minimized window.
		/// </summary>
		private const int SW_RESTORE = 9;

		#endregion

		#region " Constructor "

		public App()
		{
			// get startupviewmodel
			startupViewModel = GetStartupViewModel();

			// ensure single operational instance
			if (startupViewModel == null)
			{
				// The mutex name is the executable's file name without extension, so every copy of
				// the same executable shares it. Single-page launches skip this block, so several
				// of them can run beside the normal instance.
				string thisprocessname = Path.GetFileNameWithoutExtension(Assembly.GetExecutingAssembly().Location);

				bool isNewInstance;
				// Requests initial ownership; isNewInstance comes back false when another process
				// already created a mutex of that name.
				singletonAppMutex = new Mutex(true, thisprocessname, out isNewInstance);
				if (!isNewInstance)
				{
					// Only processes with a main window handle can be brought forward. Each such
					// process with this process name is restored and activated, and then this
					// process ends with exit code 0 before any window is built.
					var otherprocesses = Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Where(p => p.MainWindowHandle != IntPtr.Zero);
					foreach (var process in otherprocesses)
					{
						ShowWindowAsync(new HandleRef(null, process.MainWindowHandle), SW_RESTORE);
						SetForegroundWindow(process.MainWindowHandle);
					}

					Environment.Exit(0);
				}
			}
		}

		#endregion

		#region " Event-handling "

		protected override void OnStartup(StartupEventArgs e)
		{
			base.OnStartup(e);

			// Registered first, so that an exception left unhandled by the configuration and
			// database calls below reaches HandleException.
			AppDomain.CurrentDomain.UnhandledException += OnCurrentDomainUnhandledException;
			ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors();
			// A class handler covers every TextBox in the application: whenever one gets focus,
			// its whole text is selected.
			EventManager.RegisterClassHandler(typeof(TextBox), UIElement.GotFocusEvent, new RoutedEventHandler(OnTextBoxGotFocus));
			SetCulture();

			if (BRANODEX.Configuration.ConfigService.Current.UserSettings.IsAuthenticated())
			{
				// controleer op geldigheid van de personeelslid
				using (Entities entities = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
				{
					// SingleOrDefault yields null when no staff row has the credential's ID, and
					// CanStart rejects that null Gebruiker.
					Personeelslid persoon = (from p in entities.Personeel where p.ID == ConfigService.Current.Credentials.PersoonId select p).SingleOrDefault();
					ApplicationState.Current.Gebruiker = persoon;
				}
			}

			// CanStart already calls Shutdown on failure, so OnStartup only returns here. The
			// database update and the main window happen only after all checks pass.
			if (CanStart(e) == false) return;

			DbManager dbManager = new DbManager();
			// Runs only after CanStart has confirmed a Facturatie database version above 0.
			dbManager.UpdateDatabase();
			WindowService.Current.ShowMainWindow(startupViewModel);
		}

		private WindowViewModel GetStartupViewModel()
		{
			// Null means fewer than two arguments follow the executable path, so the normal
			// startup applies.
			var args = GetCommandLineArgs();
			if (args == null) return null;
			if (args.ContainsKey("-f") == false) return null;

			// GetCommandLineArgs has already lowercased the values, so "-f Werkcodes" matches
			// "werkcodes".
			var to = args["-f"];
			switch (to)
			{
				case "werkcodes":
					// Replaces the default requirements. CanStart lets the module start when at
					// least one of these licences is valid and at least one of these rights is
					// granted.
					requiredLicenties = new LicentieID[] { LicentieID.Facturatie, LicentieID.Service };
					requiredAutorisatie = new AutorisatieObjectID[] { AutorisatieObjectID.Facturatie_Beheer, AutorisatieObjectID.Factuurbrowser_Werkcode_TB };
					return new WerkcodesViewModel() { IsSinglePage = true, ModuleLogo = "pack://application:,,,/BRANODEX.Images;component/Module/PmSysteem48.png", WindowCaption = "Beheer" };

				case "factuurbrowser":
					requiredLicenties = new LicentieID[] { LicentieID.Facturatie };
					requiredAutorisatie = new AutorisatieObjectID[] { AutorisatieObjectID.Facturatie_Factuurbrowser };
					// A missing or non-numeric "-r" or "-e" leaves 0, because TryParse writes 0 on
					// failure. For example, "-f factuurbrowser -r 12 -e x" gives relatieId 12 and
					// behandelaarId 0.
					int relatieId = 0;
					if (args.ContainsKey("-r"))
					{
						int.TryParse(args["-r"], out relatieId);
					}
					int behandelaarId = 0;
					if (args.ContainsKey("-e"))
					{
						int.TryParse(args["-e"], out behandelaarId);
					}
					return new FactuurbrowserViewModel(relatieId, behandelaarId) { IsSinglePage = true, ModuleLogo = "pack://application:,,,/BRANODEX.Images;component/Dark/Factuur48.png", WindowCaption = "Factuurhistorie" };

				// Any other "-f" value falls back to the normal main window.
				default: return null;
			}
		}

		private Dictionary<string, string> GetCommandLineArgs()
		{
			var args = Environment.GetCommandLineArgs();
			// args[0] is the executable path, so fewer than 3 entries cannot hold a key/value
			// pair.
			if (args == null || args.Length < 3) return null;

			var result = new Dictionary<string, string>();
			// Entries are read as key/value pairs from index 1. The bound args.Length - 1 keeps
			// index + 1 in range, so a trailing key without a value is dropped. For example,
			// ["app", "-F", "X", "-r"] gives only {"-f": "x"}.
			for (int index = 1; index < (args.Length - 1); index += 2)
			{
				// Keys and values are lowercased. An unknown key is skipped together with the
				// entry after it, and a repeated key keeps its last value.
				var param = args[index].ToLower();
				if (param == "-f" || param == "-r" || param == "-e")
				{
					result[param] = args[index + 1].ToLower();
				}
			}

			return result;
		}

		private bool CanStart(StartupEventArgs e)
		{
			//controleer de vereiste licenties
			if (requiredLicenties != null)
			{
				var requiredLicentiesList = requiredLicenties.ToList();
				// Startup stops only when none of the licences is valid; one valid licence is
				// enough.
				if (requiredLicentiesList.All(l => LicentieService.Current.HeeftGeldigeLicentie(l) == false))
				{
					var message = "De module kan niet worden opgestart vanwege het ontbreken van een geldige licentie";
					Shutdown(message);
					return false;
				}
			}

			// OnStartup fills Gebruiker from the signed-in staff member, and only when the user
			// settings report an authenticated user.
			if (ApplicationState.Current.Gebruiker == null)
			{
				Shutdown("Om deze module te kunnen starten, dient u eerst aangemeld te zijn in BRANODEX-Record. \r\n\r\nStart BRANODEX-Record, meld u zelf aan en start deze module opnieuw.");
				return false;
			}
			// Must run before the authorization check below, which goes through
			// AuthorizationService.Current for this user.
			AuthorizationService.CreateInstance(ApplicationState.Current.Gebruiker.ID);


			//controleer de vereiste autorisates
			if (requiredAutorisatie != null)
			{
				// As with licences, access to any one of the listed rights is enough.
				if (requiredAutorisatie.All(a => AuthorizationService.Current.HeeftToegang(a) == false))
				{
					Shutdown("U heeft geen toegang tot de module.");
					return false;
				}
			}



			// beheers DbVersie
			if (InstellingenHelperService.GetFacturatieDbVersie() <= 0)
			{
				// A Facturatie database version of 0 or less stops startup here.
				Shutdown("De database is nog niet geschikt voor deze module. \r\n\r\nNeem contact op met uw systeembeheerder om de database te converteren.");
				return false;
			}

			return true;
		}


		/// <summary>
		/// Shows the message first and then asks the application to shut down. The caller still has
		/// to return so that no further startup step runs.
		/// </summary>
		private void Shutdown(string message)
		{
			WindowService.Current.ShowMessageDialog(message);
			Application.Current.Shutdown();
		}

		private void OnDispatcherUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs e)
		{
            e.Handled = true;
            HandleException(e.Exception, false);
		}

		/// <summary>
		/// IsTerminating tells HandleException whether its fallback branch must end the process.
		/// </summary>
		private void OnCurrentDomainUnhandledException(object sender, UnhandledExceptionEventArgs e)
		{
			HandleException(e.ExceptionObject as Exception, e.IsTerminating);
		}



		/// <summary>
		/// Called for every TextBox through the class handler registered in OnStartup.
		/// </summary>
		private void OnTextBoxGotFocus(object sender, RoutedEventArgs e)
		{
			(sender as TextBox).SelectAll();
		}
		private void OnPasswordBoxGotFocus(object sender, RoutedEventArgs e)
		{
			(sender as PasswordBox).SelectAll();
		}


		protected override void OnExit(ExitEventArgs e)
		{
			// Only the normal instance creates the mutex; single-page launches leave this field
			// null.
			if (singletonAppMutex != null)
			{
				singletonAppMutex.ReleaseMutex();
			}

			base.OnExit(e);
		}

		#endregion

		#region " public methods "

		public void SetCulture()
		{
			// A null culture from the user settings falls back to Dutch (Netherlands).
			CultureInfo culture = UserSettingsService.Current.GetCulture();
			if (culture == null)
			{
				culture = new CultureInfo("nl-NL");
			}

			// Only the current thread gets the culture, which during OnStartup is the UI thread.
			Thread.CurrentThread.CurrentCulture = culture;
			Thread.CurrentThread.CurrentUICulture = culture;
		}

		#endregion

		#region " Private methods "

		/// <summary>
		/// Dispatches on the runtime exception type, checked in this order. Most branches end the
		/// process with exit code 0. Validation errors only show a dialog, and authentication
		/// errors reopen the main window.
		/// </summary>
		private void HandleException(Exception exception, bool isTerminating)
		{
			if (exception is ConfigService.InitializeException)
			{
				HandleConfigException(exception as ConfigService.InitializeException);
			}
			else if (exception is ConfigService.DataBaseException)
			{
				HandleDatabaseException(exception as ConfigService.DataBaseException);
			}
			else if (exception is ConfigService.DataBaseConnectionException)
			{
				HandleDataBaseConnectionException(exception as ConfigService.DataBaseConnectionException);
			}
			else if (exception is LicentieException)
			{
				HandleLicentieException(exception as LicentieException);
			}
			else if (exception is AuthenticatieException)
			{
				HandleAuthenticatieException(exception as AuthenticatieException);
			}
			else if (exception is EntityException)
			{
				HandleEntityException(exception as EntityException);
			}
			else if (exception is DbEntityValidationException)
			{
				HandleDbEntityValidationException(exception as DbEntityValidationException);
			}
			else if (exception is ServiceException)
			{
				HandleServiceException(exception as ServiceException);
			}
			else
			{
				// An unrecognized exception is logged and shown. The process is ended only when
				// the runtime reports that it is terminating.
				LoggingService.Current.Log(exception);
				WindowService.Current.ShowErrorDialog(exception);

				if (isTerminating)
				{
					Environment.Exit(0);
				}
			}
		}


		private void HandleConfigException(ConfigService.InitializeException exception)
		{
			// The exception itself is not used; the text comes from ConfigService.Current.Errors.
			var message = GetTerminatingConfigurationErrorMessage();
			ShowErrorDialog(message);
			Environment.Exit(0);
		}

		private void HandleDatabaseException(ConfigService.DataBaseException exception)
		{
			string message = null;

			// Two known message texts get a fixed Dutch explanation, and any other message is
			// shown as is. All of them go through the database template, which adds the server and
			// database names.
			switch (exception.Message)
			{
				case "Oud":
					message = GetTerminatingDatabaseErrorMessage("De versie van de database wordt niet ondersteund.");
					break;

				case "Geen BRANODEX":
					message = GetTerminatingDatabaseErrorMessage("De database is geen BRANODEX-Record database.");
					break;

				default:
					message = GetTerminatingDatabaseErrorMessage(exception.Message);
					break;
			}

			ShowErrorDialog(message);
			Environment.Exit(0);
		}

		private void HandleDataBaseConnectionException(ConfigService.DataBaseConnectionException exception)
		{
			if (exception == null) throw new ArgumentNullException("exception");

			var message = GetTerminatingDatabaseErrorMessage(exception.Message);
			ShowErrorDialog(message);
			Environment.Exit(0);
		}

		private void HandleLicentieException(LicentieException exception)
		{
			var message = String.Format("\r\nDe applicatie wordt afgebroken vanwege een probleem met de licentie.\r\n\r\n{0}", exception.Message);
			WindowService.Current.ShowErrorDialog(message);
			Environment.Exit(0);
		}

		private void HandleAuthenticatieException(AuthenticatieException exception)
		{
			string message = String.Format("\r\nDe applicatie wordt afgebroken vanwege de volgende reden:\r\n\r\n{0}", exception.Message);
			WindowService.Current.ShowMessageDialog(message);
			// This handler does not end the process. After the message, it opens the main window
			// with no startup view model.
			WindowService.Current.ShowMainWindow(null);
		}

		private void HandleEntityException(EntityException exception)
		{
			if (exception == null) throw new ArgumentNullException("exception");

			var message = GetTerminatingDatabaseErrorMessage(exception.Message);
			// This overload passes the exception itself to the error dialog along with the text.
			ShowErrorDialog(message, exception);
			Environment.Exit(0);
		}

		private void HandleSqlExcepion(SqlException exception)
		{
			ConfigService.Current.RaiseException = false;
			StringBuilder message = new StringBuilder(8);

			message.AppendLine("De applicatie wordt afgebroken omdat er een database fout is opgetreden.");
			message.AppendLine();

			switch (exception.Number)
			{
				case 2: // network address could not be found	- Could not open a connection to SQL Server [2]
				case 53:		// network adress could not be found	- A network-related or instance-specific error occurred while establishing a connection to SQL Server. 
					message.AppendLine("Netwerkadres niet gevonden.");
					break;

				case 4060: // invalid database connection
					message.AppendLine("De databaseverbinding is ongeldig.");
					break;

				case 18452:     // login failed (windows)
				case 18456:   // login failed (sql server)
					message.AppendLine("LoginFailed");
					break;

				case 10054: // connection was forcibly closed by the instance of SQL Server
					message.AppendLine("De databaseverbinding is geweigerd.");
					break;

				default:
					message.AppendLine(exception.Message);
					break;
			}

			message.AppendLine();
			message.Append("Server: ");  message.AppendLine(ConfigService.Current.ServerNaam);
			message.Append("Database: ");  message.AppendLine(ConfigService.Current.DatabaseNaam);
			var terminatingMessage = message.ToString();
			WindowService.Current.ShowErrorDialog(terminatingMessage);
			Environment.Exit(0);
		}



		private void HandleDbEntityValidationException(DbEntityValidationException exception)
		{
			// Validation errors are shown, and the application keeps running.
			WindowService.Current.ShowValidationErrorDialog(exception);
		}

		private void HandleServiceException(ServiceException exception)
		{
			if (exception == null) throw new ArgumentNullException("exception");

			var message = GetTerminatingErrorMessage(exception.Message);
			ShowErrorDialog(message);
			Environment.Exit(0);
		}




		private String GetTerminatingErrorMessage(string message)
		{
			// The argument is only a capacity hint, not a line count.
			StringBuilder builder = new StringBuilder(3);
			builder.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte fout is opgetreden.");
			builder.AppendLine();
			builder.AppendLine(message);
			return builder.ToString();
		}

		private String GetTerminatingConfigurationErrorMessage()
		{
			StringBuilder builder = new StringBuilder();
			builder.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte configuratie fout is opgetreden.");


			// RaiseException is switched off while Errors is read. It is switched back on
			// afterwards only if it was on before, so the flag ends as it started.
			bool raiseExceptionStatus = ConfigService.Current.RaiseException;
			if (raiseExceptionStatus)
			{
				ConfigService.Current.RaiseException = false;
			}

			// With no errors, the message is just the heading line; otherwise each error follows
			// on its own " - " line.
			if (ConfigService.Current.Errors != null && ConfigService.Current.Errors.Length > 0)
			{
				builder.AppendLine();
				foreach (var error in ConfigService.Current.Errors)
				{
					builder.Append(" - ");
					builder.AppendLine(error);
				}
			}

			if (raiseExceptionStatus)
			{
				ConfigService.Current.RaiseException = true;
			}

			return builder.ToString();
		}

		/// <summary>
		/// The result is a heading, a blank line, the given message, a blank line, and then the
		/// "Server: " and "Database: " lines.
		/// </summary>
		private String GetTerminatingDatabaseErrorMessage(string message)
		{
			StringBuilder builder = new StringBuilder(8);
			builder.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte database fout is opgetreden.");
			builder.AppendLine();
			builder.AppendLine(message);
			builder.AppendLine();

			builder.Append("Server: ");

			// Wraps the reads of ServerNaam and DatabaseNaam in the same save-and-restore of
			// RaiseException as GetTerminatingConfigurationErrorMessage.
			bool raiseExceptionStatus = ConfigService.Current.RaiseException;
			if (raiseExceptionStatus)
			{
				ConfigService.Current.RaiseException = false;
			}

			builder.AppendLine(ConfigService.Current.ServerNaam);
			builder.Append("Database: "); builder.AppendLine(ConfigService.Current.DatabaseNaam);

			if (raiseExceptionStatus)
			{
				ConfigService.Current.RaiseException = true;
			}

			return builder.ToString();
		}

		private void ShowErrorDialog(string message)
		{
			WindowService.Current.ShowErrorDialog(message);
		}

		private void ShowErrorDialog(string message, Exception exception)
		{
			WindowService.Current.ShowErrorDialog(exception, message);
		}

		#endregion
	}
}

namespace PM_Facturatie.Windows
{

    /// <summary>
    /// Interaction logic for FontDialog.xaml
    /// </summary>
    public partial class FontDialog : Window, INotifyPropertyChanged
    {
        #region " Public Properties "
        /// <summary>
        /// Builds a new ReportFont from the current FontSettings on each read, converting FontSize
        /// back to float and storing family and colour by name. FontFamily and FontColor must be
        /// non-null; ConfirmCommand requires both before it can run.
        /// </summary>
        public BRANODEX.Facturatie.Domain.ReportFont ReportFont
        {
            get
            {
                return new BRANODEX.Facturatie.Domain.ReportFont(FontSettings.FontFamily.Source, (float)FontSettings.FontSize, FontSettings.IsBold, FontSettings.IsItalic, FontSettings.FontColor.Name);
            }
        }
        #endregion

        #region " Observable Properties - setter fires event "

        private FontSettings fontSettings;
        /// <summary>
        /// Each setter raises PropertyChanged with its own property name so that bindings refresh.
        /// </summary>
        public FontSettings FontSettings
        {
            get { return fontSettings; }
            set
            {
                fontSettings = value;
                RaisePropertyChanged("FontSettings");
            }
        }


        private List<System.Windows.Media.FontFamily> fontFamilies;
        public List<System.Windows.Media.FontFamily> FontFamilies
        {
            get { return fontFamilies; }
            set
            {
                fontFamilies = value;
                RaisePropertyChanged("FontFamilies");
            }
        }

        private List<ColorInfo> fontColors;
        public List<ColorInfo> FontColors
        {
            get { return fontColors; }
            set
            {
                fontColors = value;
                RaisePropertyChanged("FontColors");
            }
        }

        #endregion

        #region " Commands "

        public ICommand ConfirmCommand { get; private set; }

        public ICommand CancelCommand { get; private set; }

        #endregion

        #region " Constructor "

        public FontDialog(BRANODEX.Facturatie.Domain.ReportFont reportFont)
        {
            InitializeComponent();
            CreateCommands();

            // Families are sorted by name. FontFamilies and FontColors must be filled before
            // CreateFontSettings, which looks the report font up in them.
            FontFamilies = Fonts.SystemFontFamilies.OrderBy(f => f.Source).ToList();
            FontColors = HelperService.GetColors();
            FontSettings = CreateFontSettings(reportFont);

            // After the window has loaded, scrolls the family list so that its selected item is
            // visible.
            this.Loaded += (s, e) =>
            {
                lbFontFamilies.ScrollIntoView(lbFontFamilies.SelectedItem);
            };
        }

        private FontSettings CreateFontSettings(BRANODEX.Facturatie.Domain.ReportFont reportFont)
        {
            // A family or colour name missing from the lists yields null, which keeps
            // ConfirmCommand disabled until the user picks one. SingleOrDefault throws if a name
            // occurs more than once.
            var fs = new FontSettings(
                FontFamilies.SingleOrDefault(f => f.Source == reportFont.FontFamily),
                reportFont.FontSize,
                reportFont.IsBold,
                reportFont.IsItalic,
                FontColors.SingleOrDefault(c => c.Name == reportFont.FontColor)
            );
            return fs;
        }

        private void CreateCommands()
        {
            ConfirmCommand = new RelayCommand(
                param => Confirm(),
                param => FontSettings != null && FontSettings.FontFamily != null && FontSettings.FontColor != null
            );

            CancelCommand = new RelayCommand(
                param => Cancel()
            );
        }
        #endregion

        #region " Command Methods "

        private void Confirm()
        {
            this.DialogResult = true;
            this.Close();
        }

        private void Cancel()
        {
            this.DialogResult = false;
            this.Close();
        }
        #endregion

        #region INotifyPropertyChanged implementation
        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
        #endregion
    }

    /// <summary>
    /// Bindable model of the chosen font, shared by the dialog's controls through the FontSettings
    /// property.
    /// </summary>
    public class FontSettings : INotifyPropertyChanged
    {
        #region ObservableProperties

        private FontFamily fontFamily;
        public FontFamily FontFamily
        {
            get
            {
                return fontFamily;
            }
            set
            {
                // A new family clears IsBold or IsItalic when it has no typeface of that kind. The
                // availability properties are then announced so that bound controls update. For
                // example, choosing a family whose typefaces are all normal weight sets IsBold to
                // false.
                fontFamily = value;

				if (!IsBoldAvailable) IsBold = false;
				if (!IsItalicAvailable) IsItalic = false;

                RaisePropertyChanged("IsBoldAvailable");
                RaisePropertyChanged("IsItalicAvailable");
                RaisePropertyChanged("FontFamily");
            }
        }

        private double fontSize;
        public double FontSize
        {
            get { return fontSize; }
            set
            {
                fontSize = value;
                RaisePropertyChanged("FontSize");
            }
        }

        private bool isBold;
        public bool IsBold
        {
            get { return isBold; }
            set
            {
                isBold = value;
                RaisePropertyChanged("IsBold");
            }
        }

        private bool isItalic;
        public bool IsItalic
        {
            get { return isItalic; }
            set
            {
                isItalic = value;
                RaisePropertyChanged("IsItalic");
            }
        }

        private ColorInfo fontColor;
        public ColorInfo FontColor
        {
            get { return fontColor; }
            set
            {
                fontColor = value;
                RaisePropertyChanged("FontColor");
            }
        }

        public bool IsBoldAvailable
        {
            get
            {
                if (FontFamily == null) return false;
                // True when at least one typeface of the family has a weight named "Bold",
                // ignoring case. A null family gives false, and other heavy weights with different
                // names do not count.
                return FontFamily.FamilyTypefaces.Any(f => f.Weight.ToString().ToLower() == "bold");
            }
        }

        public bool IsItalicAvailable
        {
            get
            {
                if (FontFamily == null) return false;
                // True when at least one typeface has the style "Italic", ignoring case. Oblique
                // styles do not count, and a null family gives false.
                return FontFamily.FamilyTypefaces.Any(f => f.Style.ToString().ToLower() == "italic");
            }
        }

        #endregion

        #region Constructors

        public FontSettings(FontFamily fontFamily, float fontSize, bool isBold, bool isItalic, ColorInfo fontColor)
        {
            // FontFamily is assigned first. IsBold and IsItalic then take the passed values
            // directly, because the clearing happens only inside the FontFamily setter.
            FontFamily = fontFamily;
            // The float parameter is widened to the double property; ReportFont casts it back to
            // float.
            FontSize = fontSize;
            IsBold = isBold;
            IsItalic = isItalic;
            FontColor = fontColor;
        }

        #endregion

        #region INotifyPropertyChanged implementation
        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
        #endregion
    }
}
