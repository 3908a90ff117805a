using System.Data.Entity;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Windows;
using System.Windows.Markup;
using System.Windows.Threading;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using BusinessLogic;
using UserInterface.MVVM;

namespace UserInterface
{
    /// <summary>
    /// BRANODEX-Record: the configuration wizard while the installation is incomplete, then the
    /// login, the start-up maintenance and the main window with the portal.
    /// </summary>
    public partial class App : Application
    {
        /// <summary>
        /// Documents of the audit plan and annual report leadsheets are left out of the document
        /// and post lists (Systeem.APDocsVerbergen, read at login).
        /// </summary>
        public static bool bHideAPDocs;

        protected override void OnStartup(StartupEventArgs e)
        {
            base.OnStartup(e);

            var culture = new CultureInfo("nl-NL");
            Thread.CurrentThread.CurrentCulture = culture;
            Thread.CurrentThread.CurrentUICulture = culture;
            FrameworkElement.LanguageProperty.OverrideMetadata(typeof(FrameworkElement), new FrameworkPropertyMetadata(XmlLanguage.GetLanguage(culture.IetfLanguageTag)));

            if (ConfigService.Current.Errors.Length > 0)
            {
                var configurationWizard = new BRANODEX.Configuration.ConfigurationWizard { IsConfigurationRequired = true };
                if (!WindowService.Current.ShowConfigurationWindow(configurationWizard))
                {
                    Shutdown();
                    return;
                }
            }

            WindowService.Current.ShowLoginWindow();
        }

        /// <summary>
        /// Called once the user has signed in (and has run or skipped the database conversion).
        /// </summary>
        public void Login(Personeelslid gebruiker)
        {
            ApplicationState.Current.Gebruiker = gebruiker;
            AuthorizationService.CreateInstance(gebruiker.ID);
            ModuleService.CreateInstance(gebruiker.ID, WindowService.Current.ShowMessageDialog);

            using (var dbContext = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
            {
                bHideAPDocs = dbContext.Database.SqlQuery<int>("SELECT CAST(ISNULL(APDocsVerbergen, 0) AS int) FROM Systeem WHERE ID = 1").SingleOrDefault() != 0;

                // The recent relations come back in the order in which they were saved.
                var relatieIDs = UserSettingsService.Current.GetRelatieIDsHistorie() ?? new int[0];
                var relaties = dbContext.Relaties.AsNoTracking().Where(r => relatieIDs.Contains(r.ID)).ToList();
                ApplicationState.Current.RelatiesHistorie = relatieIDs
                    .Select(id => relaties.FirstOrDefault(r => r.ID == id))
                    .Where(r => r != null)
                    .ToList();
            }

            new InitializationService().UpdateApplication();

            WindowService.Current.ShowMainWindow(true);
        }

        private void OnDispatcherUnhandledException(object sender, DispatcherUnhandledExceptionEventArgs e)
        {
            WindowService.Current.ShowErrorDialog(e.Exception);
            e.Handled = true;
        }
    }
}
