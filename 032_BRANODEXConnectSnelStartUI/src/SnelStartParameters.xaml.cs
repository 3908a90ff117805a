/*
 * Edits the stored SnelStart gateway login settings for one relation, employee and application in
 * a WPF dialog. The constructor loads the saved settings through a SnelStartConnector and copies
 * the saved password into the password box. When the window first renders, the installed SnelStart
 * version is requested once, and a failure is recorded as an error message on the settings.
 * Commands let the user pick an administration (which creates a new connector and merges its
 * result into the current settings), test the connection, save or remove. Their enabling rules all
 * read the same settings object, and closing the window disposes the connector.
 */
using System;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using BRANODEX.Connect;
using Show = BRANODEX.CompositeControls.Show;
using BRANODEX.Connect.SnelStart.AppLogic;
using System.ComponentModel;
using BRANODEX.Connect.SnelStart.AppLogic.Models;
using SnelStartGatewayNET;

namespace BRANODEX.Connect.SnelStart.UI
{
    /// <summary>
    /// Interaction logic for SnelStartParameters.xaml
    /// </summary>
    public partial class SnelStartParameters : Window,INotifyPropertyChanged, IDisposable
    {
        public SnelStartParameters(int RelatieId =0, int MedewerkId = 0, PMConnectApplicatieID AppID = PMConnectApplicatieID.Onbekend)
        {
            InitializeComponent();
            // Saving reads the password box through this event, because PasswordBox.Password is
            // not a bindable dependency property.
            HarvestPassword += (sender, args) => { args.Password = this.SnelstartLoginPassword.Password; };
            this.Closing += this.OnWindowClosing;
           

            this.createCommands();
            // Starts as true so the enabling rules allow actions before the version check in
            // ContentRendered runs.
            SnelstartAanwezig = true;
            ConnectAppID = AppID;
            this.RelatieId = RelatieId;
            this.MedewerkerId = MedewerkId;
            // This connector, built with zero ids and Onbekend, serves to load settings and
            // request the version. getSnelstartAdministratie replaces it with one built from the
            // dialog's ids.
            this.SnelStartConnector = new SnelStartConnector(0, 0, false, PMConnectApplicatieID.Onbekend);
            this.LoginSettings = this.SnelStartConnector.getLoginSettings(RelatieId, MedewerkId, AppID);
            this.SnelstartLoginPassword.Password = this.LoginSettings.prpGWayAdmiUserPasswordSet;
        }

        private SnelStartConnector SnelStartConnector
        {
            get; set;
        }
        public event EventHandler<HarvestPasswordEventArgs> HarvestPassword;

        public void OnWindowClosing(object sender, CancelEventArgs e)
        {
            // Releases whichever connector is current at closing time; after an administration has
            // been picked, that is the one created in getSnelstartAdministratie.
            this.SnelStartConnector.Dispose();
        }

        #region Properties

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        protected void RaisePropertyChanged(string propertyName)
        {
            if (this.PropertyChanged != null) this.PropertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }

        private SnelStartGatewayNET.clsGWayLoginSettings loginSettings;

        public SnelStartGatewayNET.clsGWayLoginSettings LoginSettings
        {
            get { return loginSettings; }
            set { loginSettings = value; this.RaisePropertyChanged("LoginSettings"); }
        }
        private string snelStartVersie;

        public string SnelStartVersie
        {
            get { return snelStartVersie; }
            set
            {
                snelStartVersie = value;
                this.RaisePropertyChanged("SnelStartVersie");
            }
        }

        private PMConnectApplicatieID connectAppID;

        public PMConnectApplicatieID ConnectAppID
        {
            get { return connectAppID; }
            set { connectAppID = value; this.RaisePropertyChanged("ConnectAppID"); }
        }

        private int  MedewerkerId { get; set; }

        private int  RelatieId { get; set; }

        private bool allUsers;

        public bool AllUsers
        {
            get { return allUsers; }
            set { allUsers = value; this.RaisePropertyChanged("AllUsers"); }
        }

        private bool connectPossible;

        public bool ConnectPossible
        {
            get { return connectPossible; }
            set { connectPossible = value; this.RaisePropertyChanged("ConnectPossible"); }
        }

        private string localAdministratie;

        public string LocalAdministratie
        {
            get { return localAdministratie; }
            set { localAdministratie = value; this.RaisePropertyChanged("LocalAdministratie"); }
        }

        private string[] localAdministraties;

        public string[] LocalAdministraties
        {
            get { return localAdministraties; }
            set { localAdministraties = value; this.RaisePropertyChanged("LocalAdministraties"); }
        }

        private Boolean snelstartAanwezig;

        public Boolean SnelstartAanwezig
        {
            get { return snelstartAanwezig; }
            set
            {
                snelstartAanwezig = value; this.RaisePropertyChanged("SnelstartAanwezig");
            }
        }
        private double inProgressRowHeight;

        public double InProgressRowHeight
        {
            get { return inProgressRowHeight; }
            set { inProgressRowHeight = value; this.RaisePropertyChanged("InProgressRowHeight"); }
        }

        /// <summary>
        /// Guards ContentRendered so the version request is sent only on the first render.
        /// </summary>
        private Boolean SnelstartVersionRetrieved = false;

        #endregion

        #region Commands

        public RelayCommand saveSettingsCommand { get; set; }
        public RelayCommand getSnelstartAdministratieCommand { get; set; }

        public RelayCommand testSettingsCommand { get; set; }

        public RelayCommand removeSettingsCommand { get; set; }

        private  void createCommands()
        {
            // Save is enabled only under CanSave, while the administration lookup gets no
            // can-execute predicate.
            this.saveSettingsCommand = new RelayCommand(
                                param => this.saveSettings(),
                                param => this.CanSave());

            this.getSnelstartAdministratieCommand = new RelayCommand(
                                param => this.getSnelstartAdministratie());

            this.testSettingsCommand = new RelayCommand(
                                param => this.testSettings(),
                                param => this.CanTestSettings());

            // Removal uses CanTestSettings as its enabling rule, so it is available exactly when a
            // test is.
            this.removeSettingsCommand = new RelayCommand(
                                paran => this.removeSettings(),
                                param => this.CanTestSettings());
        }

        /// <summary>
        /// Stores the settings using the password obtained through HarvestPassword rather than the
        /// one in LoginSettings, then closes the dialog with true.
        /// </summary>
        private void saveSettings()
        {
            // Opslaan instellingen
            this.SnelStartConnector.saveLoginSettings(this.LoginSettings, this.LoginSettings.prpGWayAdmiUserNameSet, this.getPassword(), this.LoginSettings.AllUsers, this.RelatieId, this.MedewerkerId, this.ConnectAppID);
            this.DialogResult = true;
        }

        private void removeSettings()
        {
            var medewerkerId = this.MedewerkerId;

            // Shared settings are stored under employee id 0, so removal targets id 0 once the
            // user confirms the warning that everyone must choose an administration again.
            // Cancelling either question leaves everything unchanged.
            if (this.LoginSettings.AllUsers)
            {
                if (CompositeControls.Show.Dialog.Question("Deze instelling is voor alle gebruikers binnen uw organisatie van toepassing. Indien u deze verwijderd moet ieder zelf opnieuw een administratie kiezen of iemand moet opnieuw een administratie kiezen en aanvinken dat deze voor alle gebruikers van toepassing is!", System.Windows.MessageBoxButton.OKCancel,this) != MessageBoxResult.OK)
                {
                    return;
                }

                medewerkerId = 0;
            }
            else
            {
                if (CompositeControls.Show.Dialog.Question("Wilt u uw administratiegegevens verwijderen? ", System.Windows.MessageBoxButton.OKCancel, this) != MessageBoxResult.OK)
                {
                    return;
                }
            }

            this.SnelStartConnector.removePersonalSettingsSnelstart(medewerkerId, this.RelatieId, this.ConnectAppID);
            // Reloads with the dialog's own MedewerkerId, not the id used for removal. Example:
            // with MedewerkerId 42 and shared settings, the entry for 0 is removed and then
            // whatever remains for 42 is loaded.
            this.LoginSettings = this.SnelStartConnector.getLoginSettings(this.RelatieId, this.MedewerkerId,  this.ConnectAppID);
            this.SnelstartLoginPassword.Password = this.LoginSettings.prpGWayAdmiUserPasswordSet;
        }

        /// <summary>
        /// Returns true only when SnelStart counts as present and an administration name is set; a
        /// name of only spaces passes this length check.
        /// </summary>
        public bool CanTestSettings()
        {
            if (!SnelstartAanwezig)
                return false;

            bool testSettings = false;

            // test the login settings for a local administration 
            if (loginSettings?.prpGWayDbAdministratieNaamSet != null)
            {
                if (loginSettings?.prpGWayDbAdministratieNaamSet.Length > 0)
                {
                    testSettings = true;
                }
            }
            return testSettings;
        }

        /// <summary>
        /// Checks in order that SnelStart is present, there is no error message, a user name is
        /// set, the password box is not empty and an administration name is set. Any failed check
        /// disables saving.
        /// </summary>
        public bool CanSave()
        {
            if (!SnelstartAanwezig)
                return false;

            if (this.LoginSettings?.Foutmelding != null && this.LoginSettings.Foutmelding.Length > 0)
                return false;

            if (string.IsNullOrEmpty(this.LoginSettings.prpGWayAdmiUserNameSet))
                return false;

            if (string.IsNullOrEmpty(this.SnelstartLoginPassword.Password))
                return false;

            if (loginSettings?.prpGWayDbAdministratieNaamSet != null)
            {
                if (loginSettings?.prpGWayDbAdministratieNaamSet.Length > 0)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns true when an error message exists alongside a non-blank user name and password,
        /// which is the reverse of CanSave's demand for no error message.
        /// </summary>
        public bool CanTestAdmin()
        {
            if (!SnelstartAanwezig)
                return false;

            if (this.LoginSettings != null && !string.IsNullOrEmpty(this.LoginSettings.Foutmelding) && !string.IsNullOrWhiteSpace(this.LoginSettings.prpGWayAdmiUserNameSet) && !string.IsNullOrWhiteSpace(this.LoginSettings.prpGWayAdmiUserPasswordSet))
                return true;

            return false;
        }

        private void testSettings()
        {
            // The test call runs on the UI thread, and the wait cursor shows while it blocks.
            this.Cursor = System.Windows.Input.Cursors.Wait;
            var connectResult= this.SnelStartConnector.TestSettings(this.LoginSettings);
            this.Cursor = System.Windows.Input.Cursors.Arrow;
            if (connectResult.ConnectionSucceeded)
            {
                CompositeControls.Show.Dialog.Information("Er kan verbinding worden gemaakt met de administratie in Snelstart", this);
                return;
            }

            // The connector's error text is appended after a blank line.
            CompositeControls.Show.Dialog.Error(String.Format("Er kan op dit moment geen verbinding worden gemaakt met de gekozen administratie. \r\n\r\n{0}", connectResult.ErrorMessage), this);

        }

        private void getSnelstartAdministratie()
        {
            // Shows the progress row and forces a layout pass before the blocking lookup.
            this.InProgressRowHeight = 20;
            this.Cursor = System.Windows.Input.Cursors.Wait;
            UpdateLayout();
            // Builds a new connector from the dialog's ids and AllUsers, replacing the previous
            // instance.
            this.SnelStartConnector = new SnelStartConnector(this.RelatieId, this.MedewerkerId, this.AllUsers, this.ConnectAppID);
            var result = this.SnelStartConnector.GetSnelstartAdministratie();
            this.InProgressRowHeight = 0;

            this.Cursor = System.Windows.Input.Cursors.Arrow;
            UpdateLayout();

            // On error, LoginSettings stays untouched and only the message is shown.
            if (result.Error)
            {
                this.handleFoutmelding(result.ErrorMessage);
                return;
            }

            this.UpdateConnectionProperties(result.GWayLoginSettings);

        }

        /// <summary>
        /// Copies values into the existing LoginSettings object instead of replacing it, and does
        /// nothing when the new settings carry no administration name. The user name and password
        /// are overwritten only when new ones are present, so a lookup without credentials keeps
        /// what was already entered. Because this bypasses the LoginSettings setter, the
        /// notification is raised by hand at the end so bindings re-read the object.
        /// </summary>
        private void UpdateConnectionProperties(clsGWayLoginSettings newLoginSettings)
        {
            if (!string.IsNullOrWhiteSpace(newLoginSettings.prpGWayDbAdministratieNaamGet))
            {
                if (!string.IsNullOrEmpty(newLoginSettings.prpGWayAdmiUserNameGet))
                {
                    this.LoginSettings.prpGWayAdmiUserNameSet = newLoginSettings.prpGWayAdmiUserNameGet;
                }

                if (!string.IsNullOrWhiteSpace(newLoginSettings.prpGWayAdmiUserPasswordSet))
                {
                    this.LoginSettings.prpGWayAdmiUserPasswordSet = newLoginSettings.prpGWayAdmiUserPasswordGet;
                    this.SnelstartLoginPassword.Password = newLoginSettings.prpGWayAdmiUserPasswordGet;
                }
                this.LoginSettings.prpGWayDbAdministratieNaamSet = newLoginSettings.prpGWayDbAdministratieNaamGet;
                this.LoginSettings.prpGWayDbJetFolderSet = newLoginSettings.prpGWayDbJetFolderGet;
                this.LoginSettings.prpGWayDbSqlConnectTypeWindowsSet = newLoginSettings.prpGWayDbSqlConnectTypeWindowsGet;
                this.LoginSettings.prpGWayDbSqlPasswordSet = newLoginSettings.prpGWayDbSqlPasswordGet;
                this.LoginSettings.prpGWayDbSqlServerNameSet = newLoginSettings.prpGWayDbSqlServerNameGet;
                this.LoginSettings.prpGWayDbSqlUserNameSet = newLoginSettings.prpGWayDbSqlUserNameGet;
                this.LoginSettings.prpGWayDbTypeJetSet = newLoginSettings.prpGWayDbTypeJetGet;
                this.LoginSettings.prpGWayDbTypeOmschrijvingSet = newLoginSettings.prpGWayDbTypeOmschrijvingGet;
                this.LoginSettings.Foutmelding = newLoginSettings.Foutmelding;

                this.RaisePropertyChanged("LoginSettings");
            }
        }

        private void handleFoutmelding(string foutmelding)
        {
            CompositeControls.Show.Dialog.Error(foutmelding, this);
        }

        /// <summary>
        /// Returns an empty string when nothing is subscribed. Otherwise the subscriber fills
        /// args.Password, and the constructor's handler takes that value from the password box.
        /// </summary>
        private string getPassword()
        {
            if (this.HarvestPassword == null)
            {
                return "";
            }

            HarvestPasswordEventArgs args = new HarvestPasswordEventArgs();

            this.HarvestPassword(this, args);
            return args.Password.ToString();
        }



        #endregion

        private void SnelstartLoginPassword_PasswordChanged(object sender, RoutedEventArgs e)
        {
            // Keeps LoginSettings in step with the password box so the enabling rules see the
            // typed password.
            this.LoginSettings.prpGWayAdmiUserPasswordSet = this.SnelstartLoginPassword.Password;
        }

        private void SnelstartConnectorParameters_ContentRendered(object sender, EventArgs e)
        {
            var response = new responseGetSnelstartVersion();
            // On later renders no request is sent, and the freshly constructed response is
            // evaluated instead.
            if (! this.SnelstartVersionRetrieved)
            {
                // The async request runs on the thread pool and blocks on Result, so it does not
                // try to resume on the blocked UI thread. The window stays unresponsive until the
                // request completes.
                response = Task.Run(async () => await this.SnelStartConnector.RequestSnelstartVersionAsync()).Result;
                this.SnelstartVersionRetrieved = true;
            }

            // A missing installation leaves SnelstartAanwezig unchanged but stores the message in
            // Foutmelding, and that message is what disables saving through CanSave.
            if (!response.SnelstartInstalled)
            {
                this.LoginSettings.Foutmelding = response.FoutMelding;

                CompositeControls.Show.Dialog.Error(response.FoutMelding + System.Environment.NewLine + System.Environment.NewLine + "U kunt geen SnelStart instellingen aanpassen.", this);
            }
            else
            {
                SnelStartVersie = response.VersieNr;
                SnelstartAanwezig = response.SnelstartInstalled;
            }
            // Hides the progress row that has been shown since Initialized.
            this.InProgressRowHeight = 0;
            this.Cursor = System.Windows.Input.Cursors.Arrow;
        }

        #region IDisposable Support
        private bool _disposed = false;

        protected virtual void Dispose(bool disposing)
        {
            // Once disposed, repeated calls do nothing.
            if (this._disposed)
                return;

            // The connector is disposed only on an explicit Dispose call, not on the finalizer
            // path.
            if (disposing)
            {
                this.SnelStartConnector.Dispose();
            }
            this._disposed = true;
        }

        public void Dispose()
        {
            // Call the Dispose(bool) helper and indicate 
            // that we are explicitly disposing
            this.Dispose(true);

            // Tell the garbage collector not to call the finalizer 
            // since all the cleanup will already be done.
            GC.SuppressFinalize(this);
        }

        #endregion

        private void SnelstartConnectorParameters_Initialized(object sender, EventArgs e)
        {
            // The progress row stays shown from initialization until ContentRendered finishes the
            // version check.
            this.InProgressRowHeight = 20;
        }
    }
}
