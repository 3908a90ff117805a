/*
 * Starts the WPF application and decides whether this process may run at all. It hooks
 * unhandled-exception reporting, enforces a single instance for starts without arguments, and
 * exits unless the SBRManager licence passes. It then records whether a WebSBR licence is valid,
 * fixes the culture to nl-NL, installs TextBox input helpers and opens the main window with the
 * command-line arguments. The two flag properties raise PropertyChanged so bound views follow
 * them.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Markup;
using System.Windows.Threading;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace BRANODEX.SBRManager
{
    public partial class App : Application, INotifyPropertyChanged
    {
        private SBRManagerWindow thisForm;
        private bool fiatUitgeschakeld;
        private bool hasGeldigeLicentieWebSBR;
        /// <summary>
        /// Passed to ShowWindowAsync to restore a minimised window of the instance already running.
        /// </summary>
        private const int SW_RESTORE = 9;
        /// <summary>
        /// Created owned and kept in a field for the process lifetime, so a later start without
        /// arguments gets createdNew false.
        /// </summary>
        private Mutex singletonAppMutex;

        public readonly string SbrWebManagerUrl = "https://portal.example";

        [DllImport("user32.dll", EntryPoint = "ShowWindowAsync")]
        private static extern bool ShowWindowAsync(HandleRef hWnd, int nCmdShow);

        [DllImport("user32.dll", EntryPoint = "SetForegroundWindow")]
        private static extern bool SetForegroundWindow(IntPtr hWnd);

        public bool FiatUitgeschakeld
        {
            get { return fiatUitgeschakeld; }
            set
            {
                fiatUitgeschakeld = value;
                RaisePropertyChanged("FiatUitgeschakeld");
            }
        }

        public bool HasGeldigeLicentieWebSBR
        {
            get { return hasGeldigeLicentieWebSBR; }
            set
            {
                hasGeldigeLicentieWebSBR = value;
                RaisePropertyChanged("HasGeldigeLicentieWebSBR");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        /// <summary>
        /// Registered below as a class handler for every TextBox. The keypad decimal key is
        /// swallowed and replaced by the current culture's separator, which is a comma after
        /// SetCulture with nl-NL.
        /// </summary>
        protected void TextBox_KeyDown(object sender, RoutedEventArgs e)
        {
            if ((e as KeyEventArgs).Key == Key.Decimal)
            {
                e.Handled = true;
                string decimalSeparator = Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator;
                TextCompositionManager.StartComposition(new TextComposition(InputManager.Current, sender as TextBox, decimalSeparator));
            }
        }

        /// <summary>
        /// Selecting all text on focus lets typing replace the old value.
        /// </summary>
        private void OnTextBoxGotFocus(object sender, RoutedEventArgs e)
        {
            (sender as TextBox).SelectAll();
        }

        /// <summary>
        /// Sets both the formatting and the UI culture of the current thread, and the default
        /// Language of all FrameworkElements, so bound numbers and dates use this culture.
        /// OverrideMetadata may only be applied once per type.
        /// </summary>
        private void SetCulture(CultureInfo cultureInfo)
        {
            Thread.CurrentThread.CurrentCulture = cultureInfo;
            Thread.CurrentThread.CurrentUICulture = cultureInfo;
            FrameworkElement.LanguageProperty.OverrideMetadata(typeof(FrameworkElement), new FrameworkPropertyMetadata(XmlLanguage.GetLanguage(cultureInfo.IetfLanguageTag)));
        }

        /// <summary>
        /// Ends the process immediately with exit code -1, skipping normal shutdown.
        /// </summary>
        private void frm_Unloaded(object sender, RoutedEventArgs e)
        {
            Environment.Exit(-1);
        }

        private void frm_Loaded(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// Marking it handled keeps the application running after the error dialog.
        /// </summary>
        private void OnDispatcherUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs e)
        {
            e.Handled = true;
            HandleException(e.Exception);
        }

        /// <summary>
        /// When the runtime reports the exception as terminating, the process is ended after
        /// reporting.
        /// </summary>
        private void OnCurrentDomainUnhandledException(object sender, UnhandledExceptionEventArgs e)
        {
            HandleException(e.ExceptionObject as Exception);
            if (e.IsTerminating)
            {
                Environment.Exit(-1);
            }
        }

        private void HandleException(Exception exception)
        {
            LoggingService.Current.Log(exception);
            Show.Dialog.Error("Er is de volgende fout opgetreden : " + Environment.NewLine + Environment.NewLine + "Technische storing.", exception.ToString(), thisForm);
        }

        protected override void OnStartup(StartupEventArgs e)
        {
            // Attached first so that unhandled failures in the steps below still reach
            // HandleException.
            AppDomain.CurrentDomain.UnhandledException += OnCurrentDomainUnhandledException;
            DatabaseExtensions.ThrowIfDatabaseErrors(ConfigService.Current.ServerSettings);
            // Shared flag kept in Application.Properties, starting false.
            Properties["NewAanleveringWithoutMapping"] = false;
            FiatUitgeschakeld = true;
            base.OnStartup(e);

            // The single-instance rule applies only to starts without arguments; starts with
            // arguments may run alongside an open instance.
            if (e.Args == null || e.Args.Length == 0)
            {
                string mutexName = Path.GetFileNameWithoutExtension(Assembly.GetExecutingAssembly().Location);
                bool createdNew;
                // The mutex name is the executable's file name without extension, for example
                // "SBRManager" for SBRManager.exe.
                singletonAppMutex = new Mutex(true, mutexName, out createdNew);
                if (!createdNew)
                {
                    // Restores and activates each same-named process that has a main window, then
                    // exits this process with code 0.
                    foreach (Process process in Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Where(p => p.MainWindowHandle != IntPtr.Zero))
                    {
                        ShowWindowAsync(new HandleRef(null, process.MainWindowHandle), SW_RESTORE);
                        SetForegroundWindow(process.MainWindowHandle);
                    }
                    Environment.Exit(0);
                }
            }

            Licentie licentie = null;
            LicentieID licentieId = LicentieID.SBRManager;
            try
            {
                ConfigService.Current.RaiseException = false;
                // The value of this read is discarded; a LicentieException from it leads to the
                // exit in the catch below.
                _ = LicentieService.Current.Licentiehouder.Bedrijf;
                licentie = LicentieService.Current.GetLicentie(licentieId);
                // An invalid licence without an information message does not stop startup; only an
                // invalid licence that has a message exits.
                if (!licentie.IsValid && licentie.HasInformationMessage)
                {
                    Show.Dialog.Information(licentie.InformationMessage, null);
                    Environment.Exit(0);
                }
            }
            catch (LicentieException ex)
            {
                Show.Dialog.Information(ex.Message, null);
                Environment.Exit(0);
            }

            // The WebSBR licence is optional: any failure is ignored, and HasGeldigeLicentieWebSBR
            // stays false.
            licentieId = LicentieID.WebSBR;
            try
            {
                licentie = LicentieService.Current.GetLicentie(licentieId);
                if (licentie.IsValid)
                {
                    HasGeldigeLicentieWebSBR = true;
                }
            }
            catch
            {
            }

            CultureInfo cultureInfo = new CultureInfo("nl-NL");
            SetCulture(cultureInfo);
            EventManager.RegisterClassHandler(typeof(TextBox), UIElement.GotFocusEvent, new RoutedEventHandler(OnTextBoxGotFocus));
            EventManager.RegisterClassHandler(typeof(TextBox), UIElement.KeyDownEvent, new RoutedEventHandler(TextBox_KeyDown));
            // From here on, the application shuts down when its last window closes.
            Application.Current.ShutdownMode = ShutdownMode.OnLastWindowClose;

            SBRManagerWindow window = new SBRManagerWindow(e.Args);
            Application.Current.MainWindow = window;
            window.Show();
        }

        private void wdw_Closed(object sender, EventArgs e)
        {
            Environment.Exit(0);
        }

        /// <summary>
        /// Returns the one active window, or null if none is active; SingleOrDefault throws if more
        /// than one window reports IsActive.
        /// </summary>
        public static Window GetActiveWindow()
        {
            return Application.Current.Windows.Cast<Window>().SingleOrDefault(x => x.IsActive);
        }
    }
}
