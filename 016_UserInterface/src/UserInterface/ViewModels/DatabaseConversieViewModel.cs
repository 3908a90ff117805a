/*
 * Drives the database-update screen shown at startup. The constructor reads the module support
 * result and builds a message from the DatabaseService and ConfigService state. Its commands run
 * the update, skip it or restart into login, cancel back to the login window, or show the active
 * users. Running first checks for other logged-in users: if there are any, Status becomes
 * StartActieveGebruikers, and ShowActieveGebruikers sets it back to StartDbConversie once none
 * remain. Otherwise a BackgroundWorker feeds ProgressValue through its progress events, and on
 * completion sets Status to Ready.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;
using System;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Text;

using System.Threading;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class DatabaseConversieViewModel : WindowViewModel
    {
        /// <summary>
        /// Replaced with a new worker on every run that passes the active-user check.
        /// </summary>
        private BackgroundWorker worker;
        /// <summary>
        /// Read once in the constructor and used later by CanSkipDbConversie and CreateMessage.
        /// </summary>
        private ModuleSupportResult moduleSupportResult;

        /// <summary>
        /// Current step of the update flow; each assignment raises PropertyChanged so the bound
        /// view follows it.
        /// </summary>
        private DbConversieStatus status;
        public DbConversieStatus Status
        {
            get
            {
                return status;
            }
            set
            {
                status = value;
                RaisePropertyChanged("Status");
            }
        }

        private string userMessage;
        public string UserMessage
        {
            get
            {
                return userMessage;
            }
            set
            {
                userMessage = value;
                RaisePropertyChanged("UserMessage");
            }
        }

        private int progressValue;
        public int ProgressValue
        {
            get
            {
                return progressValue;
            }
            set
            {
                progressValue = value;
                RaisePropertyChanged("ProgressValue");
            }
        }

        public ICommand RunDbConversieCommand { get; private set; }
        public ICommand SkipDbConversieCommand { get; private set; }
        public ICommand CancelDbConversieCommand { get; private set; }
        public ICommand RestartRecordCommand { get; private set; }

        public DatabaseConversieViewModel()
        {
            // The subtitle pads each part to two digits, so version 1.2.3 is shown as "Versie
            // 01.02.03".
            Version version = Assembly.GetExecutingAssembly().GetName().Version;
            WindowTitle = "PM-Record";
            WindowSubTitle = string.Format("Versie {0:D2}.{1:D2}.{2:D2}", version.Major, version.Minor, version.Build);

            IsReadOnly = true;

            // Must stay before the CreateMessage call below, which reads ModuleStatus from this
            // result.
            moduleSupportResult = DatabaseService.Current.GetModuleSupport(ModuleID.Record);

            Status = DbConversieStatus.StartDbConversie;
            UserMessage = CreateMessage();
        }

        protected override void CreateCommands()
        {
            RunDbConversieCommand = new RelayCommand(param => RunDbConversie(), param => CanRunDbConversie());
            SkipDbConversieCommand = new RelayCommand(param => SkipDbConversie(), param => CanSkipDbConversie());
            CancelDbConversieCommand = new RelayCommand(param => CancelDbConversie(), param => CanCancelDbConversie());
            ActieveGebruikersCommand = new RelayCommand(param => ShowActieveGebruikers());
            RestartRecordCommand = new RelayCommand(param => RestartRecord());
        }

        /// <summary>
        /// The run command is enabled only while DatabaseService reports an available update.
        /// </summary>
        private bool CanRunDbConversie()
        {
            return DatabaseService.Current.IsDbUpdateAvailable;
        }
        private void RunDbConversie()
        {
            PersoneelService personeelService = new PersoneelService(DbContext);
            // Passes the current user's ID to the query; any result at all blocks the run and
            // switches to the active-users step.
            if (personeelService.GetActieveGebruikers(AuthenticationService.Current.Gebruiker.ID).Any())
            {
                Status = DbConversieStatus.StartActieveGebruikers;
                UserMessage = "Op dit moment zijn er andere gebruikers aangemeld. \r\n\r\nDe databaseconversie kan alleen uitgevoerd worden als alle gebruikers afgemeld zijn.";
            }
            else
            {
                Status = DbConversieStatus.RunningDbConversie;
                UserMessage = null;

                // WorkerReportsProgress must be true, because BackgroundWorker.ReportProgress
                // throws InvalidOperationException otherwise.
                worker = new BackgroundWorker { WorkerReportsProgress = true };
                worker.DoWork += (s, args) =>
                {
                    // Reports 101 values, 0 through 100 inclusive, sleeping 50 ms after each, so
                    // the loop takes about five seconds.
                    for (int i = 0; i <= 100; i++)
                    {
                        worker.ReportProgress(i);
                        Thread.Sleep(50);
                    }
                    args.Result = true;
                };
                // BackgroundWorker raises this event and ProgressChanged through the
                // SynchronizationContext of the starting thread, so the bound properties are set
                // on the UI thread.
                worker.RunWorkerCompleted += (s, args) =>
                {
                    // Status becomes Ready only when DoWork finished without an exception.
                    if (args.Error == null)
                    {
                        bool result = (bool)args.Result;
                        Status = DbConversieStatus.Ready;
                        UserMessage = "De database is succesvol bijgewerkt.";
                    }
                };
                worker.ProgressChanged += (sender, e) => ProgressValue = e.ProgressPercentage;
                worker.RunWorkerAsync();
            }
        }

        /// <summary>
        /// Skipping needs both an available update and a module version that still supports the
        /// current database.
        /// </summary>
        private bool CanSkipDbConversie()
        {
            return DatabaseService.Current.IsDbUpdateAvailable && moduleSupportResult.IsSupported;
        }
        private void SkipDbConversie()
        {
            // Continues to the normal login of the already authenticated user without touching the
            // database.
            Application.Login(AuthenticationService.Current.Gebruiker);
        }

        private void CancelDbConversie()
        {
            WindowService.Current.LoginWindow.GoToLogin();
        }
        /// <summary>
        /// Defined as the negation of CanSkipDbConversie, so exactly one of skip and cancel is
        /// enabled; with no update available, cancel is the one enabled.
        /// </summary>
        private bool CanCancelDbConversie()
        {
            return !CanSkipDbConversie();
        }

        /// <summary>
        /// After the dialog returns, active users are queried again, and the status returns to the
        /// start step only when nobody else is logged in.
        /// </summary>
        private void ShowActieveGebruikers()
        {
            ActieveGebruikersViewModel dialogViewModel = new ActieveGebruikersViewModel(AuthenticationService.Current.Gebruiker.ID);

            WindowService.Current.ShowDialog(dialogViewModel);

            PersoneelService personeelService = new PersoneelService(DbContext);
            if (!personeelService.GetActieveGebruikers(AuthenticationService.Current.Gebruiker.ID).Any())
            {
                Status = DbConversieStatus.StartDbConversie;
                UserMessage = null;
            }
        }

        private void RestartRecord()
        {
            Application.Login(AuthenticationService.Current.Gebruiker);
        }

        /// <summary>
        /// The message has two branches: with an update, it says whether the update is required
        /// (ModuleStatus DatabaseUpdateRequired) or can be postponed; without one, it points to the
        /// update manager.
        /// </summary>
        private string CreateMessage()
        {
            StringBuilder stringBuilder = new StringBuilder("");

            if (DatabaseService.Current.IsDbUpdateAvailable)
            {
                stringBuilder.AppendLine("Er is een database update beschikbaar.");
                stringBuilder.AppendLine();

                if (moduleSupportResult.ModuleStatus == ModuleVersionStatus.DatabaseUpdateRequired)
                {
                    stringBuilder.AppendLine("Deze update is noodzakelijk om PM-Record te kunnen gebruiken.");
                }
                else
                {
                    stringBuilder.AppendLine("U kunt de update nu uitvoeren of u kunt er voor kiezen om de update uit te stellen tot een later moment. In het laatste geval zal PM-Record opstarten.");
                }
            }
            else
            {
                stringBuilder.AppendLine("Er is geen database update beschikbaar. U kunt de laatste versie van de database update module ophalen met de PM-UpdateManager. \r\n\r\nHet is noodzakelijk dat PM-Record afgesloten is wanneer u de nieuwe database update module ophaalt.");
            }

            stringBuilder.AppendLine();
            stringBuilder.AppendLine(string.Format("Database: {0}, server: {1}, versie: {2}", ConfigService.Current.DatabaseNaam, ConfigService.Current.ServerNaam, DatabaseService.Current.DatabaseVersie));

            // Uses Append, not AppendLine, so the message ends without a newline; update version
            // 3.7 is shown as "03.07".
            stringBuilder.Append(string.Format("Beschikbare database update versie: {0:D2}.{1:D2}", DatabaseService.Current.DbUpdateVersie.Major, DatabaseService.Current.DbUpdateVersie.Minor));

            return stringBuilder.ToString();
        }
    }
}
