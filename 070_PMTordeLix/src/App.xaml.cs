using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Globalization;
using System.Threading;
using System.Windows;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Controls;
using BRANODEX.CompositeControls;
using BRANODEX.Services;
using BRANODEX.Configuration;
using BRANODEX.CompositeControls.Views;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Domain;
using BRANODEX.Base;
using ConfigService = BRANODEX.Configuration.ConfigService;

namespace PM_TordeLix
{
	/// <summary>
	/// Interaction logic for App.xaml
	/// </summary>
	public partial class App

	{

		/// <summary>
		/// Called on Application startup.
		/// </summary>
		/// <param name="eventArgs"> The <see cref="StartupEventArgs"/> instance containing the event data. </param>
		protected override void OnStartup(StartupEventArgs eventArgs)
		{
			// Add dispatcher unhandled exception event.
			DispatcherUnhandledException += (sender, args) =>
			{
				// Every unhandled exception is logged before it is classified. Configuration,
				// database and database-connection exceptions each end the process in their own
				// handler; anything else gets a generic error dialog and the application keeps
				// running.
				LoggingService.Current.Log(args.Exception);

				// Test exception
				ConfigService.InitializeException configurationException = args.Exception as ConfigService.InitializeException;
				if (configurationException != null)
				{
					this.HandleConfigException();
					return;
				}

				ConfigService.DataBaseException dataBaseException = args.Exception as ConfigService.DataBaseException;
				if (dataBaseException != null)
				{
					this.HandleDatabaseException(dataBaseException);
					return;
				}

				ConfigService.DataBaseConnectionException dataBaseConnectionException = args.Exception as ConfigService.DataBaseConnectionException;
				if (dataBaseConnectionException != null)
				{
					this.HandleDataBaseConnectionException(dataBaseConnectionException);
					return;
				}

				// Default fallback
				Show.Dialog.Error("Er is de volgende fout opgetreden: " + Environment.NewLine + Environment.NewLine + "Technische storing.", args.Exception.ToString());
				args.Handled = true;
			};

			// Declare local variabled
			int Uitvoeren = -1;
			int Rubriek = -1;
			int Jaar = DateTime.Today.Year;
			int Periode = -1;
			string Leadsheet = "";
			string leadsheetHuidig = "";
			bool isBeheer = false;
            
			//Call base handler
			base.OnStartup(eventArgs);

			// Set default culture
			var cultureInfo = new System.Globalization.CultureInfo("nl-NL");
			this.SetCulture(cultureInfo);

			//Register handlers
			EventManager.RegisterClassHandler(typeof(TextBox), UIElement.GotFocusEvent, new RoutedEventHandler(Application_TextBox_GotFocus));
			// Class handlers apply to every TextBox in the application: all text is selected on
			// focus, and the keypad decimal key is remapped.
			EventManager.RegisterClassHandler(typeof(TextBox), UIElement.KeyDownEvent, new RoutedEventHandler(this.Application_TextBox_KeyDown));

			//Set shutdown mode to manual
			this.ShutdownMode = ShutdownMode.OnExplicitShutdown;

            //ongeldige database verbindingsgegevens, databaseversie, ontbrekende afhankelijkheden of niet aanwezige updates
            ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors();

			// This must be set before any TextBox is created. Setting it to false stops WPF from
			// forcing the displayed text back to the bound value while the user is typing.
			FrameworkCompatibilityPreferences.KeepTextBoxDisplaySynchronizedWithTextProperty = false;

			// Attempt to authenticate the user.
			Credentials credentials = ConfigService.Current.Credentials;
			bool toegang = false;
			bool toegangBeheer = false;

			if (credentials == null)
			{
				// Create login dialog.
				LoginViewModel viewModel = new LoginViewModel();
				viewModel.AllowBlankPassword = true;
				viewModel.RememberMe = true;
				viewModel.IsRememberMeVisible = false;

				// Construct login window.
				LoginView loginWindow = new LoginView();
				loginWindow.DataContext = viewModel;
				loginWindow.ShowDialog();

				if (!viewModel.IsAuthenticated)
				{
					// A failed or cancelled login ends the process at once with exit code 1.
					Environment.Exit(1);
				}

				credentials = ConfigService.Current.Credentials;
			}

			//Construct the authorization service.
            AuthorizationService.CreateInstance(credentials.PersoonId);

            // Check autorisatie.
            toegang = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.DossierMutatiesBalansbase);
            toegangBeheer = AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.DataBeheerBalansbase);
            // The user needs at least one of the two rights to continue. Shutdown only queues the
            // shutdown, so startup returns here.
            if (!toegang && !toegangBeheer)
            {
                Show.Dialog.Information("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.");
                Shutdown();
                return;
            }

			// Check database version and compatibilty
			if (!DatabaseService.Current.IsSupportedByModule(ModuleID.Balansbase))
			{
				// Show message.
				Show.Dialog.Error("Deze versie kan niet samenwerken met de huidige versie van uw database. Neem contact op met uw systeembeheerder uw beheerder.");
				// Shutdown is requested here and startup stops.
				Shutdown();
				return;
			}

            // Set shutdown back to default.
            ShutdownMode = ShutdownMode.OnLastWindowClose;

			// Create wait cursor.
			Mouse.OverrideCursor = Cursors.Wait;

            // Parse arguments.
            if (eventArgs.Args.Length > 0)
            {
                for (int i = 0; i < eventArgs.Args.Length; i++)
                {
                    switch (eventArgs.Args[i].ToLower())
                    {
                        case "-u": // Uitvoeren  1 = leadsheet 2 = balans
                            // Each value-taking switch reads the following argument with ++i, so
                            // that argument is consumed and never matched as a switch itself. A
                            // switch given as the last argument has no value, and the index runs
                            // past the array. Convert.ToInt32 throws on non-numeric text; either
                            // failure ends up in the dispatcher handler's default error dialog.
                            Uitvoeren = Convert.ToInt32(eventArgs.Args[++i]);
                            break;
                        case "-r":  // Rubriek
                            Rubriek = Convert.ToInt32(eventArgs.Args[++i]);
                            break;
                        case "-l": // leadsheet
                            // Every "~" in the argument becomes "-", so a leadsheet code
                            // containing "-" must arrive with "~" in its place, e.g. "A~1" opens
                            // "A-1".
                            Leadsheet = eventArgs.Args[++i].Replace("~", "-");
                            break;
                        case "-j":  // Jaar
                            Jaar = Convert.ToInt32(eventArgs.Args[++i]);
                            break;
                        case "-p": // periode
                            Periode = Convert.ToInt32(eventArgs.Args[++i]);
                            break;
                        case "-s": // huidige leadsheet
                            leadsheetHuidig = eventArgs.Args[++i].Replace("~", "-");
                            break;
                        case "-b": // beheer stand van zaken
                            isBeheer = true;
                            break;
                    }
                }
            }

			//If we need to display maintenance
			if (isBeheer)
            {
                // Check autorisatie.
                if (!toegangBeheer)
                {
                    Show.Dialog.Information("U heeft geen toegang tot het beheer van deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.");
                    // Shutdown is requested and startup stops before the maintenance window is created.
                    Shutdown();
                    return;
                }

                // Crreate maintenance
                this.MainWindow = new FenriRaTordeLixBeheer.frmMain(true, 0);
            }

            //If we need to display a leadsheet
            else if (!String.IsNullOrEmpty(Leadsheet))
            {
                this.MainWindow = new PM_TordeLix.Leadsheet(Rubriek, Jaar, Periode, Leadsheet, leadsheetHuidig, Uitvoeren);
            }

            //We need to display a balance
            else
            {
                // Create main window
                if (Rubriek != -1)
                {
                    // Versturen naar Snelstart
                    if (Jaar != -1 && Periode != -1)
                    {
                        this.MainWindow = new Balansen(Uitvoeren, Rubriek, Jaar, Periode);
                    }

                    // Opstart parameters uit macro
                    else
                    {
                        this.MainWindow = new Balansen(Uitvoeren, Rubriek);
                    }
                }

                // Normale opstart
                else
                {
                    this.MainWindow = new Balansen();
                }

                // Indien geen data gebruiker moet cancel geklikt hebben, dan nu ook de applicatie sluiten
                this.MainWindow.Loaded += (sender, args) =>
                                              {
                                                   Balansen balans = sender as Balansen;
                                                   // A balance window that reports mustCancel is closed
                                                   // right after loading. Under OnLastWindowClose this
                                                   // also ends the application.
                                                   if (balans != null && balans.mustCancel)
                                                          balans.Close();
                                              };

                // Bij sluiten moet de huidige applicatie ook afgesloten worden, anders blijft iig Snelstart op de achtergrond lopen
                this.MainWindow.Unloaded += (sender, args) =>
                                              {
                                                  // When the balance window unloads the whole
                                                  // application is shut down, so no process keeps
                                                  // running in the background.
                                                  Shutdown();
                                              };
            }
            
			// Show main window.
			if (MainWindow != null)
			{
				MainWindow.Show();
			}
		}

		#region Event handlers

		/// <summary>
		/// Handles the KeyDown event of the Application_TextBox control.
		/// </summary>
		/// <param name="sender"> The source of the event. </param>
		/// <param name="eventArgs"> The <see cref="RoutedEventArgs"/> instance containing the event data. </param>
		protected void Application_TextBox_KeyDown(object sender, RoutedEventArgs eventArgs)
		{
			KeyEventArgs keyEventArgs = eventArgs as KeyEventArgs;
			if (keyEventArgs != null && keyEventArgs.Key == Key.Decimal)
			{
				// Marking the key handled suppresses the keypad's own character. The composition
				// then types the culture's decimal separator instead, which is "," under nl-NL.
				eventArgs.Handled = true;
				string currentThousandSeparator = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator;
				System.Windows.Input.TextCompositionManager.StartComposition(new System.Windows.Input.TextComposition(System.Windows.Input.InputManager.Current, sender as TextBox, currentThousandSeparator));
			}
		}

		#endregion Event handlers

		/// <summary>
		/// Handles the GotFocus event of the Application_TextBox control.
		/// </summary>
		/// <param name="sender"> The source of the event. </param>
		/// <param name="eventArgs"> The <see cref="RoutedEventArgs"/> instance containing the event data. </param>
		private static void Application_TextBox_GotFocus(object sender, RoutedEventArgs eventArgs)
		{
			TextBox textBox = sender as TextBox;
			if (textBox != null)
			{
				textBox.SelectAll();
			}
		}

		/// <summary>
		/// Changes the culture.
		/// </summary>
		/// <param name="cultureInfo"> The culture info. </param>
		private void SetCulture(CultureInfo cultureInfo)
		{
			System.Threading.Thread.CurrentThread.CurrentCulture = cultureInfo;
			System.Threading.Thread.CurrentThread.CurrentUICulture = cultureInfo;

			// The culture is applied as the default Language of every FrameworkElement, so WPF
			// formats bindings with nl-NL. This metadata can only be overridden once per process.
			FrameworkElement.LanguageProperty.OverrideMetadata(typeof(FrameworkElement), new FrameworkPropertyMetadata(XmlLanguage.GetLanguage(cultureInfo.IetfLanguageTag)));
		}

		/// <summary>
		/// Handles exceptions.
		/// </summary>
		/// <param name="exception"> The exception. </param>
		private void HandleDatabaseException(ConfigService.DataBaseException exception)
		{
			if (exception == null)
			{
				throw new ArgumentNullException("exception");
			}

			// Select message.
			string message;
			// The two known message texts are replaced by readable Dutch explanations. Any other
			// message is shown unchanged.
			switch (exception.Message)
			{
				case "Oud":
					message = this.GetTerminatingDatabaseErrorMessage("De versie van de database wordt niet ondersteund.");
					break;

				case "Geen PM":
					message = this.GetTerminatingDatabaseErrorMessage("De database is geen PM-Record database.");
					break;

				default:
					message = this.GetTerminatingDatabaseErrorMessage(exception.Message);
					break;
			}

			// Show dialog.
			this.ShowErrorDialog(message);

			// Shuts down the application in order to prevent unexpected behaviour.
			Environment.Exit(0);
		}

		/// <summary>
		/// Handles exceptions.
		/// </summary>
		/// <param name="exception"> The exception. </param>
		private void HandleDataBaseConnectionException(ConfigService.DataBaseConnectionException exception)
		{
			if (exception == null)
			{
				throw new ArgumentNullException("exception");
			}

			// Select message.
			string message = this.GetTerminatingDatabaseErrorMessage(exception.Message);

			// Show dialog.
			this.ShowErrorDialog(message);

			// Shuts down the application in order to prevent unexpected behaviour.
			Environment.Exit(0);
		}

		/// <summary>
		/// Handles exceptions.
		/// </summary>
		private void HandleConfigException()
		{
			// Select message.
			string message = GetTerminatingConfigurationErrorMessage();

			// Show dialog.
			ShowErrorDialog(message);

			// Shuts down the application in order to prevent unexpected behaviour.
			Environment.Exit(0);
		}

		/// <summary>
		/// Creates error message configuration error.
		/// </summary>
		/// <returns> </returns>
		private string GetTerminatingConfigurationErrorMessage()
		{
			// Build error message.
			StringBuilder stringBuilder = new StringBuilder();
			stringBuilder.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte configuratie fout is opgetreden.");

			// RaiseException is switched off while Errors is read, presumably so that reading
			// configuration inside the handler does not throw again. Its previous value is
			// restored afterwards.
			bool exceptionState = ConfigService.Current.RaiseException;
			if (exceptionState)
			{
				ConfigService.Current.RaiseException = false;
			}

			string[] errors = ConfigService.Current.Errors;
			if (errors != null && errors.Length > 0)
			{
				stringBuilder.AppendLine();
				foreach (string error in errors)
				{
					stringBuilder.Append(" - ");
					stringBuilder.AppendLine(error);
				}
			}

			if (exceptionState)
			{
				ConfigService.Current.RaiseException = true;
			}

			return stringBuilder.ToString();
		}

		/// <summary>
		/// Creates terminating database error message.
		/// </summary>
		/// <param name="message"> The message. </param>
		/// <returns> The terminating database error message. </returns>
		private string GetTerminatingDatabaseErrorMessage(string message)
		{
			// Build error message.
			// ReSharper disable once UseObjectOrCollectionInitializer
			StringBuilder errorMessage = new StringBuilder(8);
			errorMessage.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte database fout is opgetreden.");
			errorMessage.AppendLine();
			errorMessage.AppendLine(message);
			errorMessage.AppendLine();
			errorMessage.Append("Server: ");

			// RaiseException is suspended the same way while the server and database names are
			// read, then restored.
			bool exceptionState = ConfigService.Current.RaiseException;
			if (exceptionState)
			{
				ConfigService.Current.RaiseException = false;
			}

			errorMessage.AppendLine(ConfigService.Current.ServerNaam);
			errorMessage.Append("Database: ");
			errorMessage.AppendLine(ConfigService.Current.DatabaseNaam);

			if (exceptionState)
			{
				ConfigService.Current.RaiseException = true;
			}

			return errorMessage.ToString();
		}

		/// <summary>
		/// Shows the error dialog.
		/// </summary>
		/// <param name="message"> The message. </param>
		private void ShowErrorDialog(string message)
		{
			Show.Dialog.Error(message);
		}
	}

    public class Opmerking
    {
        public string RekeningNummer { get; set; }
        public string Remark { get; set; }
    }

    /// <summary>
    /// Interaction logic for UnUsedSubCodes.xaml
    /// </summary>
    public partial class UnUsedSubCodesDialog : Window
    {
        #region Fields
        private ObservableCollection<AccountSchemeData> accountScheme;
        private ObservableCollection<UnUsedSubCodesData> AllSubCodes = new ObservableCollection<UnUsedSubCodesData>();
        private ObservableCollection<UnUsedSubCodesData> unUsedSubCodes;

        #endregion Fields

        /// <summary>
        /// Initializes a new instance of the UnUsedSubCodesDialog class.
        /// </summary>
        public UnUsedSubCodesDialog(List<AccountSchemeData> accountScheme)
        {
            //Initialize components
            InitializeComponent();
            
            // Assign local variables.
            AccountScheme = new ObservableCollection<AccountSchemeData>(accountScheme);
            // The unused list is filled at the end of construction and refreshed whenever
            // AccountScheme changes.
            AccountScheme.CollectionChanged += AccountScheme_CollectionChanged;

            //Laden alle kolommen
            foreach (BridgeSchemeData item in BBHelpers.Current.FullBridgeScheme.Where(f => f.LastLevel == "Y"))
            {
                UnUsedSubCodesData newItem = new UnUsedSubCodesData();
                newItem.SubCode = item.BridgeCode;
                newItem.Description = item.Description;
                newItem.SubGroup = item.Parent;
                this.AllSubCodes.Add(newItem);
            }

            //Initieren group
            foreach (var unRow in AllSubCodes)
            {
                // Each leaf's parent code must itself appear in FullBridgeScheme. If it does not,
                // FirstOrDefault returns null and reading Parent throws, which aborts construction
                // of the dialog.
                unRow.Group = BBHelpers.Current.FullBridgeScheme.Where(f => f.BridgeCode == unRow.SubGroup).FirstOrDefault().Parent;
            }

            AccountScheme_CollectionChanged(this.AccountScheme, null);

        }

        /// <summary>
        /// Iedere keer als de Excel lijst wordt aangepast wordt dit aangepast
        /// </summary>
        private void AccountScheme_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            // If no unused list exists yet it is built from scratch. Otherwise it is updated
            // in place, so the same collection instance and any bindings to it stay valid.
            if (this.unUsedSubCodes == null)
            {
                this.unUsedSubCodes = new ObservableCollection<UnUsedSubCodesData>();

                foreach (var Row in this.AllSubCodes)
                {
                    // A sub-code is unused when no account in AccountScheme carries it as
                    // BridgeCode. With 3 leaf codes and accounts using only 1 of them, 2 end up in
                    // the list.
                    var data = this.AccountScheme.Where(f => f.BridgeCode == Row.SubCode).FirstOrDefault();
                    if (data == null)
                    {
                        this.UnUsedSubCodes.Add(Row);
                    }
                }
            }
            else
            {
                // The list is brought into line with AccountScheme in both directions: codes that
                // are now used are removed, and codes no longer used are added again. Each code
                // appears at most once.
                foreach (var Row in this.AllSubCodes)
                {
                    var data = this.AccountScheme.Where(f => f.BridgeCode == Row.SubCode).FirstOrDefault();
                    if (data != null)
                    {
                        var item = this.UnUsedSubCodes.Where(f => f.SubCode == Row.SubCode).FirstOrDefault();
                        if (item != null)
                        {
                            this.UnUsedSubCodes.Remove(item);
                        }
                    }
                    else
                    {
                        var item = this.UnUsedSubCodes.Where(f => f.SubCode == Row.SubCode).FirstOrDefault();
                        if (item == null)
                        {
                            this.UnUsedSubCodes.Add(Row);
                        }
                    }
                }
            }


        }

        #region Properties

        /// <summary>
        /// Gets or sets the accountscheme collection.
        /// </summary>
        public ObservableCollection<AccountSchemeData> AccountScheme
        {
            get
            {
                return this.accountScheme;
            }
            set
            {
                this.accountScheme = value;
            }
        }

        public ObservableCollection<UnUsedSubCodesData> UnUsedSubCodes
        {
            get
            {
                return this.unUsedSubCodes;
            }

            set
            {
                if (this.unUsedSubCodes != value)
                {
                    this.unUsedSubCodes = value;
                }
            }
        }


        #endregion Properties

        #region Event handlers

        /// <summary>
        /// Handles the PreviewMouseDown event of the title control.
        /// </summary>
        /// <param name="sender"> The source of the event. </param>
        /// <param name="e"> The <see cref="System.Windows.Input.MouseButtonEventArgs"/> instance containing the event data. </param>
        private void lblFilter_PreviewMouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            this.DragMove();
        }

        #endregion Event handlers
    }

    public class UnUsedSubCodesData
    {
        public string SubCode { get; set; }
        public string Description { get; set; }
        public string SubGroup { get; set; }
        public string Group { get; set; }
    }

}
