/*
 * Starts the SBR reporting module as a standalone WPF process. OnApplicationStartup hooks
 * domain-wide exception handling, checks database settings and keeps a second instance from
 * running through a named mutex. It then reads the -f and -r arguments and checks licence,
 * database support and authorization before opening MainWindow modally; any failed check ends the
 * process. Unhandled exceptions go to HandleException, which picks a handler by exception type.
 * Configuration and database failures build a Dutch message, database ones with the server and
 * database names, and then exit.
 */
using System;
using System.Data;
using System.Configuration;
using System.Windows;
using System.Windows.Input;
using System.Runtime.InteropServices;
using System.Reflection;
using System.Linq;
using System.Threading;
using System.Diagnostics;
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.Domain;
using BRANODEX.Services;
using System.Text;
using System.IO;
using System.Data.Entity.Core;
using System.Windows.Threading;
using BRANODEX.CompositeControls;
using static BRANODEX.Configuration.ConfigService;
using BRANODEX.Configuration;

/*   BRANODEX-SBRRapportage, een commandline stand_alone programma tbv SBR module */
namespace PM_SBRRapportage
{
    public partial class App : Application
    {


        /// <summary>
        /// Helper whose msgBoxError shows the startup refusal messages.
        /// </summary>
        Miscelaneous PMmisc = new Miscelaneous();

        /// <summary>
        /// Win32 imports used to restore an already running instance (nCmdShow 9 is SW_RESTORE) and
        /// bring it to the front.
        /// </summary>
        [DllImport("User32.dll")]
        private static extern bool ShowWindowAsync(HandleRef hWnd, int nCmdShow);
        [DllImport("User32.dll")]
        private static extern bool SetForegroundWindow(IntPtr hWnd);

        /// <summary>
        /// When true, lets the user past the SBRRapportage access check in OnApplicationStartup.
        /// </summary>
        public static Boolean IsBeheerder { get; set; }
        public static String PersoneelsID { get; set; }
        /// <summary>
        /// Nullable: Convert.ToInt32 turns null into 0 for the authorization service, but
        /// PersoonID.Value in the ModuleService call throws InvalidOperationException when null.
        /// </summary>
        public static Int32? PersoonID { get; set; }
        /// <summary>
        /// Set from the value after -r; stays 0 when no -r argument is given.
        /// </summary>
        public static Int32 RelatieID { get; set; }

        protected override void OnStartup(StartupEventArgs e)
        {
            base.OnStartup(e);
        }

        /// <summary>
        /// The order matters: the exception hook comes first, each later check calls
        /// Environment.Exit on failure, and the window opens only after every check has passed.
        /// </summary>
        public void OnApplicationStartup(object sender, StartupEventArgs eventArgs)
        {

            // Registered before the checks below so that exceptions they leave unhandled reach
            // HandleException.
            AppDomain.CurrentDomain.UnhandledException += new UnhandledExceptionEventHandler(OnCurrentDomainUnhandledException);

            // check if there are no database settings errors
            ConfigService.Current.ServerSettings.ThrowIfDatabaseErrors();

            // check if the program is already running and if so shut down
            string appProcessName = System.IO.Path.GetFileNameWithoutExtension(Assembly.GetExecutingAssembly()
                .Location);

            Process currentProcess = Process.GetCurrentProcess();
            bool mutexCreated;
            // initiallyOwned is true, so mutexCreated comes back false when another process
            // already owns a mutex named after this assembly's file name.
            var m = new Mutex(true, appProcessName, out mutexCreated); // Mutex: onderlinge communicatie

            if (!mutexCreated)
            {
                // Only processes with the same name that have a main window handle are restored
                // and brought forward, and then this process exits.
                foreach (Process proc in Process.GetProcessesByName(currentProcess.ProcessName).Where(p1 => p1.MainWindowHandle != (IntPtr)0))
                {
                    ShowWindowAsync(new HandleRef(null, proc.MainWindowHandle), 9);
                    SetForegroundWindow(proc.MainWindowHandle);
                }
                // just shut down current app
                Environment.Exit(Environment.ExitCode);
            }

            // kijken of de startup arguments wel een -f bevat en die ook waar is
            String wFormNaam = "";
            Boolean bstart = false;
            // Flags are matched case-insensitively, and -f and -r take the next argument as their
            // value. For example "-F MainWindow -r 42" gives wFormNaam "MainWindow", RelatieID 42
            // and bstart true.
            if (eventArgs.Args.Length > 0)
            {
                int argc = 0;
                while (argc <= eventArgs.Args.Length - 1)
                {
                    // Unknown arguments fall through and are skipped. A flag given as the last
                    // argument makes the index run past the array and throws
                    // IndexOutOfRangeException, and a non-numeric -r value makes Int32.Parse throw
                    // FormatException.
                    switch (eventArgs.Args[argc].ToLower())
                    {
                        case "-f":
                            argc++;
                            wFormNaam = eventArgs.Args[argc];
                            bstart = true;
                            break;
                        case "-r":
                            argc++;
                            RelatieID = Int32.Parse(eventArgs.Args[argc]);
                            break;
                    }
                    argc++;
                }
            }

            // Without -f the module refuses to start.
            if (!bstart)
            {
                PMmisc.msgBoxError("De module kan niet worden gestart. Mogelijk probeert u de module buiten BRANODEX-Record om op te starten. Dit is niet toegestaan!");
                Environment.Exit(Environment.ExitCode);
            }

            // check if the license is valid
            Licentie licentie = null;
            var ID = LicentieID.SBRReportageLicentie;
            try
            {
                // A LicentieException shows its message and exits, so licentie is never null by
                // the time IsValid is read.
                licentie = LicentieService.Current.GetLicentie(ID);
            }
            catch (LicentieException exception)
            {
                Show.Dialog.Information(exception.Message);
                Environment.Exit(Environment.ExitCode);
            }

            if (licentie.IsValid == false)
            {
                if (licentie.HasInformationMessage)
                {
                    Show.Dialog.Information(licentie.InformationMessage);
                }

                Environment.Exit(Environment.ExitCode);
            }

            // check if the module is supported by the database
            if (DatabaseService.Current.IsSupportedByModule(ModuleID.SBR) == false)
            {
                PMmisc.msgBoxError("Deze versie kan niet samenwerken met de huidige versie van uw database. Raadpleeg eventueel uw beheerder.");
                Environment.Exit(Environment.ExitCode);
            }


            PersoneelsID = ConfigService.Current.Credentials.PersoneelsId;
            PersoonID = ConfigService.Current.Credentials.PersoonId;

            // get the persoonID and check permissions
            AuthorizationService.CreateInstance(Convert.ToInt32(PersoonID));


            // The non-short-circuit & evaluates both sides. Access is refused only when the user
            // lacks SBRRapportage rights and is not IsBeheerder.
            if (AuthorizationService.Current.HeeftToegang(AutorisatieObjectID.SBRRapportage) == false & !App.IsBeheerder)
            {
                PMmisc.msgBoxError("U heeft geen toegang tot deze module. Pas eventueel uw toegangsrechten aan in de autorisatiemodule.");
                Environment.Exit(Environment.ExitCode);
            }
            // ModuleService receives ShowMessageDialog as its callback for showing messages.
            ModuleService.CreateInstance(PersoonID.Value, ShowMessageDialog);

            // Unlike the flags, the form name is compared case-sensitively, so only the exact
            // "MainWindow" opens a window. ShowDialog blocks until that window closes.
            if (wFormNaam == "MainWindow")
            {
                MainWindow wMainWindow = new MainWindow();
                wMainWindow.ShowDialog();
            }
            else
            {
                Environment.Exit(Environment.ExitCode);
            }
            // Keeps the mutex referenced until the dialog has closed, so it cannot be collected
            // and its name freed while the window is open.
            GC.KeepAlive(m);
        }
        /// <summary>
        /// Null becomes an empty string, the text is trimmed and shown owned by the main window,
        /// and any override cursor is cleared afterwards.
        /// </summary>
        public void ShowMessageDialog(string message)
        {
            message = (message ?? "").Trim();
            Show.Dialog.Information(message, Application.Current.MainWindow);
            Mouse.OverrideCursor = null;
        }

        public void TextBox_GotFocus(object sender, RoutedEventArgs eventArgs)
        {
            // The sender must be a TextBox, otherwise the cast throws InvalidCastException.
            System.Windows.Controls.TextBox wTextbox = (System.Windows.Controls.TextBox)sender;
            wTextbox.SelectAll();

        }

        public void NoSelectTextBox_GotFocus(object sender, RoutedEventArgs eventArgs)
        {
            System.Windows.Controls.TextBox wTextbox = (System.Windows.Controls.TextBox)sender;
            // Puts the caret at the start with nothing selected.
            wTextbox.Select(0, 0);

        }

        private void OnDispatcherUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs eventArgs)
        {
            // Marked as handled so the dispatcher keeps running after the exception is reported.
            eventArgs.Handled = true;
            HandleException(eventArgs.Exception);
        }

        void OnCurrentDomainUnhandledException(object sender, UnhandledExceptionEventArgs eventArgs)
        {
            // IsTerminating is passed on so the generic branch exits only when the runtime is
            // ending the process anyway.
            HandleException(eventArgs.ExceptionObject as Exception, eventArgs.IsTerminating);
        }

        /// <summary>
        /// Configuration and database exception types each go to a handler that always ends the
        /// process. Any other exception is logged and its full ToString is shown, and the process
        /// exits with code 0 only when isTerminating is true.
        /// </summary>
        private void HandleException(Exception exception, bool isTerminating = false)
        {
            if (exception is InitializeException)
                HandleConfigException(exception as InitializeException);

            else if (exception is DataBaseException)
                HandleDatabaseException(exception as DataBaseException);

            else if (exception is DataBaseConnectionException)
                HandleDataBaseConnectionException(exception as DataBaseConnectionException);

            else if (exception is EntityException)
                HandleEntityException(exception as EntityException);

            else
            {
                LoggingService.Current.Log(exception);

                Show.Dialog.Error(exception.ToString());
                if(isTerminating == true)
                {
                    Environment.Exit(0);
                }
            }

        }

        private void HandleConfigException(InitializeException exception)
        {
            string message = GetTerminatingConfigurationErrorMessage();
            ShowErrorDialog(message);
            Environment.Exit(0);
        }

        private void HandleDatabaseException(DataBaseException exception)
        {
            string message = null;

            // The exception message doubles as an error code; "Oud" and "Geen BRANODEX" get a
            // fixed Dutch text, anything else is shown as it stands.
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

        private void HandleDataBaseConnectionException(DataBaseConnectionException exception)
        {
            if (exception == null)
            {
                // Guards the as-cast from HandleException before the message is read.
                throw new ArgumentNullException("exception");
            }

            string message = GetTerminatingDatabaseErrorMessage(exception.Message);

            ShowErrorDialog(message);
            Environment.Exit(0);
        }

        private void HandleEntityException(EntityException exception)
        {
            if (exception == null)
            {
                throw new ArgumentNullException("exception");
            }

            string message = GetTerminatingDatabaseErrorMessage(exception.Message);

            // Uses the overload that also passes the full exception text to the error dialog.
            ShowErrorDialog(message, exception);
            Environment.Exit(0);
        }

        private string GetTerminatingConfigurationErrorMessage()
        {
            var message = new StringBuilder();
            message.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte configuratie fout is opgetreden.");

            // If RaiseException is true, it is switched off while Errors is read and set back to
            // true afterwards; a false value is left unchanged.
            var raiseException = ConfigService.Current.RaiseException;
            if (raiseException == true)
            {
                ConfigService.Current.RaiseException = false;
            }

            var errors = ConfigService.Current.Errors;
            // Each error goes on its own line after a blank line. For example, errors {"A","B"}
            // give the header, a blank line, " - A" and " - B".
            if (errors != null && errors.Length > 0)
            {
                message.AppendLine();

                foreach (var error in errors)
                {
                    message.Append(" - ");
                    message.AppendLine(error);
                }
            }

            if (raiseException == true)
            {
                ConfigService.Current.RaiseException = true;
            }
            return message.ToString();
        }

        private string GetTerminatingDatabaseErrorMessage(string message)
        {
            // The 8 is only the initial capacity; the builder grows as the lines are appended.
            var sb = new StringBuilder(8);
            sb.AppendLine("De applicatie wordt afgebroken omdat er een onverwachte database fout is opgetreden.");
            sb.AppendLine();
            sb.AppendLine(message);
            sb.AppendLine();
            sb.Append("Server: ");

            // The same RaiseException toggle is applied around reading ServerNaam and
            // DatabaseNaam.
            var raiseException = ConfigService.Current.RaiseException;
            if (raiseException == true)
            {
                ConfigService.Current.RaiseException = false;
            }

            sb.AppendLine(ConfigService.Current.ServerNaam);

            sb.Append("Database: ");
            sb.AppendLine(ConfigService.Current.DatabaseNaam);

            if (raiseException == true)
            {
                ConfigService.Current.RaiseException = true;
            }
            return sb.ToString();
        }

        private void ShowErrorDialog(string message)
        {
            Show.Dialog.Error(message);
        }

        private void ShowErrorDialog(string message, Exception exception)
        {
            Show.Dialog.Error(message, exception.ToString());
        }

    }
}
