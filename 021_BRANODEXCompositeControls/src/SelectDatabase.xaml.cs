/*
 * Lets the user enter SQL Server connection settings, checks them, and on confirmation writes them
 * into the shared configuration. The constructor suspends ConfigService.Current.RaiseException for
 * the window's lifetime, loads any existing database settings into the bound properties, and tests
 * them once the window has rendered. CanConfirm runs the IDataErrorInfo indexer over every public
 * property to fill Errors and IsValid. ValidateConnection tests the settings first through
 * DatabaseHelper.GetDatabase and then by opening an ODBC connection. Confirm repeats that test
 * before storing a DataBaseInfo, the Azure execution-strategy setting and, where licensed and
 * still blank, the two dossier paths.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Odbc;
using System.Reflection;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace BRANODEX.CompositeControls
{
   public partial class SelectDatabase : Window, INotifyPropertyChanged, IDataErrorInfo
   {
      /// <summary>
      /// Holds the configuration's RaiseException flag as it was before this window cleared it; the
      /// Closing handler puts it back.
      /// </summary>
      private readonly bool _raiseException;
      private string _serverName;
      private string _databaseName;
      private bool _isAzureSqlDatabase;
      private string _gebruikersnaam;
      private string _wachtwoord;
      private bool _isStandaardPort;
      private int? _port;
      private NetworkProtocol _protocol;
      private bool _isValid;

      /// <summary>
      /// owner may be null, in which case the window is made topmost instead of owned; a null
      /// database gives a blank form.
      /// </summary>
      public SelectDatabase(Window owner, DatabaseHelper.Database database, bool allowEmptyDatabase = false, bool doNotRaisError = false)
      {
         InitializeComponent();
         AllowEmptyDatabase = allowEmptyDatabase;

         if (owner != null)
            Owner = owner;
         else
         {
            Topmost = true;
         }

         // The handler is attached before _raiseException is assigned, but the lambda reads the
         // field only when the window closes, so it restores the value saved on the next line.
         Closing += (sender, e) => ConfigService.Current.RaiseException = _raiseException;
         _raiseException = ConfigService.Current.RaiseException;
         ConfigService.Current.RaiseException = false;

         // Wachtwoord is fed from this event so the indexer can validate the password, while the
         // connection code reads txtWachtwoord.Password directly.
         txtWachtwoord.PasswordChanged += OnPasswordChanged;
         CreateCommands();

         LoadDatabaseInstellingen(database);
         // The automatic test runs only after rendering, and is skipped for a blank form or when
         // an empty database is allowed. Clearing Mouse.OverrideCursor here resets any wait cursor
         // still active when the window appears.
         ContentRendered += (sender, e) =>
         {
            if (database?.DatabaseInfo != null && !allowEmptyDatabase)
            {
               ValidateConnection();
            }
            Mouse.OverrideCursor = null;
         };
      }

      public SelectDatabase(Window owner)
         :this(owner, null)
      {
      }

      /// <summary>
      /// Fills the bound properties from an existing database, or sets blank defaults of TCP,
      /// Windows authentication and the standard port.
      /// </summary>
      private void LoadDatabaseInstellingen(DatabaseHelper.Database database)
      {
         if (database?.DatabaseInfo != null)
         {
            string serverNaam;
            int? port;
            // ServerName and Port come from DatabaseHelper.SplitServernaam applied to the joined
            // server-and-port string, built with the same joining call that Confirm uses when
            // saving.
            DatabaseHelper.SplitServernaam(DatabaseHelper.CreateServernaamMetPort(database.DatabaseInfo.ServerNaam, database.DatabaseInfo.Port), out serverNaam, out port);

            ServerName = serverNaam;
            Port = port;
            DatabaseName = database.DatabaseInfo.DataBaseNaam;
            // The Azure flag is not read from DataBaseInfo but from the server-settings key that
            // Confirm writes or removes, so a missing key means false.
            IsAzureSqlDatabase = ConfigService.Current.ServerSettings.ValueOf<string>("DataBase.ExecutionStrategy", null) == "SqlAzureExecutionStrategy";
            // Any protocol text other than "TCP" is treated as named pipes.
            Protocol = database.DatabaseInfo.Protocol == "TCP" ? NetworkProtocol.TCP : NetworkProtocol.PIPES;
            IsWindowsAuthentication = database.DatabaseInfo.IsTrusted;
            // Credentials are loaded only for SQL authentication; otherwise setting
            // IsWindowsAuthentication to true has already cleared them.
            if (!IsWindowsAuthentication)
            {
               Gebruikersnaam = database.DatabaseInfo.GebruikersNaam;
               txtWachtwoord.Password = database.DatabaseInfo.Wachtwoord;
            }
         }
         else
         {
            Port = null;
            Protocol = NetworkProtocol.TCP;
            IsWindowsAuthentication = true;
         }
         // Runs for both branches: no port means the standard port, and setting the flag true
         // clears Port again.
         IsStandaardPort = !Port.HasValue;
      }

      private void CreateCommands()
      {
         SelectDatabaseServerCommand = new RelayCommand(_ => SelectDatabaseServer());
         // Browsing databases needs only a server name. Testing and confirming need the whole form
         // to pass Validate, which CanConfirm reruns each time WPF queries CanExecute.
         SelectDatabaseNameCommand = new RelayCommand(_ => SelectDatabaseName(), _ => !string.IsNullOrWhiteSpace(ServerName));
         TestConnectionCommand = new RelayCommand(_ => TestConnection(), _ => CanConfirm());
         ConfirmCommand = new RelayCommand(_ => Confirm(), _ => CanConfirm());
         CancelCommand = new RelayCommand(_ => Cancel());
      }

      /// <summary>
      /// Passed to DatabaseHelper.GetDatabase, and also suppresses the automatic test after
      /// rendering.
      /// </summary>
      private bool AllowEmptyDatabase { get; }

      /// <summary>
      /// Rebuilt by Validate, with one message per failing property.
      /// </summary>
      public ObservableCollection<string> Errors { get; } = new ObservableCollection<string>();

      public string ServerName
      {
         get { return _serverName; }
         set
         {
            _serverName = value;

            OnPropertyChanged("ServerName");
         }
      }

      public string DatabaseName
      {
         get { return _databaseName; }
         set
         {
            _databaseName = value;

            OnPropertyChanged("DatabaseName");
         }
      }

      public bool IsAzureSqlDatabase
      {
         get { return _isAzureSqlDatabase; }
         set
         {
            _isAzureSqlDatabase = value;

            OnPropertyChanged("IsAzureSqlDatabase");
         }
      }

      /// <summary>
      /// Starts true, so a form built without database settings defaults to Windows authentication.
      /// </summary>
      private bool _isWindowsAuthentication = true;

      public bool IsWindowsAuthentication
      {
         get { return _isWindowsAuthentication; }
         set
         {
            _isWindowsAuthentication = value;

            // Switching to Windows authentication discards any SQL login. The Gebruikersnaam and
            // Wachtwoord notifications are raised in both directions so their validation messages
            // are re-evaluated whenever the mode changes.
            if (_isWindowsAuthentication)
            {
               Gebruikersnaam = null;
               txtWachtwoord.Password = null;
            }

            OnPropertyChanged("Gebruikersnaam");
            OnPropertyChanged("Wachtwoord");
            OnPropertyChanged("IsWindowsAuthentication");
         }
      }

      public string Gebruikersnaam
      {
         get { return _gebruikersnaam; }
         set
         {
            _gebruikersnaam = value;

            OnPropertyChanged("Gebruikersnaam");
         }
      }

      public string Wachtwoord
      {
         get { return _wachtwoord; }
         set
         {
            _wachtwoord = value;

            OnPropertyChanged("Wachtwoord");
         }
      }

      public bool IsStandaardPort
      {
         get { return _isStandaardPort; }
         set
         {
            _isStandaardPort = value;

            // Choosing the standard port clears Port. Port's notification is raised either way so
            // its rule, which depends on this flag, is checked again.
            if (_isStandaardPort)
            {
               Port = null;
            }

            OnPropertyChanged("Port");
            OnPropertyChanged("IsStandaardPort");
         }
      }

      public int? Port
      {
         get { return _port; }
         set
         {
            _port = value;

            OnPropertyChanged("Port");
         }
      }

      public NetworkProtocol Protocol
      {
         get { return _protocol; }
         set
         {
            _protocol = value;

            OnPropertyChanged("Protocol");
         }
      }

      public enum NetworkProtocol
      {
         TCP,
         PIPES
      }

      public bool IsValid
      {
         get { return _isValid; }
         set
         {
            _isValid = value;

            OnPropertyChanged("IsValid");
         }
      }

      public ICommand SelectDatabaseServerCommand { get; private set; }
      private void SelectDatabaseServer()
      {
         var select = new SelectDatabaseServer { Owner = this };
         if (select.ShowDialog() != true)
            return;

         // The name is replaced only when the chosen server differs ignoring case, so picking the
         // same server keeps the existing text and its casing.
         if (!string.Equals(ServerName, select.CurrentSqlServer.FullName, StringComparison.OrdinalIgnoreCase))
         {
            ServerName = select.CurrentSqlServer.FullName;
         }
      }

      public ICommand SelectDatabaseNameCommand { get; private set; }
      private void SelectDatabaseName()
      {
         // Port ?? 0 passes 0 while the standard port is in use.
         var select = new SelectDatabaseName(ServerName, Port ?? 0) { Owner = this };
         if (select.ShowDialog() != true)
            return;

         DatabaseName = select.CurrentDatabase;
      }

      public ICommand TestConnectionCommand { get; private set; }
      private void TestConnection()
      {
         // ValidateConnection reports failures itself, so only success needs a message here.
         if (ValidateConnection())
            CompositeControls.Show.Dialog.Information("De verbinding met de database is gelukt!", this);
      }

      public ICommand ConfirmCommand { get; private set; }
      private void Confirm()
      {
         // The connection is tested again on confirm, so nothing is saved unless both the
         // DatabaseHelper check and the ODBC open succeed.
         if (!ValidateConnection())
            return;

         // The saved entry carries the port inside ServerNaam through CreateServernaamMetPort and
         // sets Port to 0, whereas ValidateConnection passes server and port separately.
         var db = new DataBaseInfo
         {
            ServerNaam = DatabaseHelper.CreateServernaamMetPort(ServerName, Port),
            Port = 0,
            DataBaseNaam = DatabaseName,
            IsTrusted = IsWindowsAuthentication,
            GebruikersNaam = Gebruikersnaam,
            Wachtwoord = txtWachtwoord.Password,
            Type = "SQL",
            Protocol = Protocol == NetworkProtocol.TCP ? "TCP" : "NAMED PIPES"
         };

         ConfigService.Current.DataBaseDetails = db;

         // Unticking Azure removes the key rather than storing a false value;
         // LoadDatabaseInstellingen treats the missing key as false.
         if (IsAzureSqlDatabase)
            ConfigService.Current.ServerSettings.SetValueOf<string>("DataBase.ExecutionStrategy", "SqlAzureExecutionStrategy");
         else
            ConfigService.Current.ServerSettings.Remove("DataBase.ExecutionStrategy");

         // GetDatabase runs once more on the saved settings to obtain the dossier paths used
         // below.
         var database = DatabaseHelper.GetDatabase(db, AllowEmptyDatabase);

         // Each dossier path is filled only while it is blank and the matching licence extension
         // is valid, so an existing path is never overwritten.
         if (string.IsNullOrWhiteSpace(ConfigService.Current.DigitaalDossier) && LicentieService.Current.HeeftGeldigeLicentie(LicentieID.Extension_DigitaalDossier))
            ConfigService.Current.DigitaalDossier = database.GetDigitaalDossierPath();
         if (string.IsNullOrWhiteSpace(ConfigService.Current.PersoneelsDossier) && LicentieService.Current.HeeftGeldigeLicentie(LicentieID.Extension_PersoneelsDossier))
            ConfigService.Current.PersoneelsDossier = database.GetPersoneelsdossierPath();

         DialogResult = true;
         Close();
      }

      private bool CanConfirm()
      {
         // Validation runs as a side effect of every CanExecute query, which keeps Errors and
         // IsValid current with the form.
         Validate();

         return IsValid;
      }

      public ICommand CancelCommand { get; private set; }
      private void Cancel()
      {
         // False makes ShowDialog return false.
         DialogResult = false;
         Close();
      }

      private void OnPasswordChanged(object sender, RoutedEventArgs eventArgs)
      {
         Wachtwoord = txtWachtwoord.Password;
      }

      private void Validate()
      {
         Errors.Clear();
         // Reflection visits every public property, but the indexer has rules only for ServerName,
         // Port, DatabaseName, Gebruikersnaam and Wachtwoord and returns null for all others. For
         // example, an empty ServerName and an empty DatabaseName give two errors and set IsValid
         // to false.
         foreach (PropertyInfo p in GetType().GetProperties())
         {
            var error = this[p.Name];
            if (!string.IsNullOrEmpty(error))
            {
               Errors.Add(error);
            }
         }

         IsValid = Errors.Count == 0;
      }

      /// <summary>
      /// Returns true only after both checks pass; each failure shows its own error dialog and
      /// returns false.
      /// </summary>
      private bool ValidateConnection()
      {
         var dataBaseInfo = new DataBaseInfo
         {
            Type = "SQL",
            Protocol = Protocol == NetworkProtocol.TCP ? "TCP" : "NAMED PIPES",
            ServerNaam = ServerName,
            DataBaseNaam = DatabaseName,
            Port = Port ?? 0,
            IsTrusted = IsWindowsAuthentication,
            GebruikersNaam = Gebruikersnaam,
            Wachtwoord = txtWachtwoord.Password,
            IsAzureSqlDatabase = IsAzureSqlDatabase
         };

         Mouse.OverrideCursor = Cursors.Wait;

         var database = DatabaseHelper.GetDatabase(dataBaseInfo, AllowEmptyDatabase);

         // The wait cursor is cleared before the result is examined, so it is already off when an
         // error dialog opens.
         Mouse.OverrideCursor = null;
         // A reachable database of the wrong kind shows only its message, while a failed
         // connection also shows the exception text; the NoConnection branch relies on
         // database.Exception being set.
         if (database.DatabaseType == DatabaseType.NotPmDatabase)
         {
            CompositeControls.Show.Dialog.Error(database.ErrorMessage, this);
            return false;
         }

         if (database.DatabaseType == DatabaseType.NoConnection)
         {
            CompositeControls.Show.Dialog.Error(database.ErrorMessage, database.Exception.ToString(), this);
            return false;
         }

         Mouse.OverrideCursor = Cursors.Wait;
         // The finally block clears the cursor whether the ODBC open succeeds or throws.
         try
         {
            ValidateOdbcConnection(dataBaseInfo);
         }
         catch (Exception exception)
         {
            CompositeControls.Show.Dialog.Error("Het is niet gelukt een ODBC verbinding te maken", exception.ToString(), false, this);
            return false;
         }
         finally
         {
            Mouse.OverrideCursor = null;
         }

         return true;
      }

      private static void ValidateOdbcConnection(DataBaseInfo databaseInfo)
      {
         if (databaseInfo == null)
            throw new ArgumentNullException("databaseInfo");

         // Opening and disposing the connection is the whole test, and any failure reaches
         // ValidateConnection as an exception.
         using (var connection = new OdbcConnection(CreateOdbcConnectionString(databaseInfo)))
         {
            connection.Open();
         }
      }

      private static string CreateOdbcConnectionString(DataBaseInfo databaseInfo)
      {
         if (databaseInfo == null)
            throw new ArgumentNullException("databaseInfo");

         var odbcDriverInfo = ConfigService.Current.OdbcDriver;
         var connectionString = new OdbcConnectionStringBuilder { Driver = odbcDriverInfo.Name };
         // The port is appended only when it is set and not 1433. For example, ServerNaam "db01"
         // with Port 1500 gives Server=db01,1500, while Port 0 or 1433 gives Server=db01.
         if (databaseInfo.Port > 0 && databaseInfo.Port != 1433)
         {
            connectionString.Add("Server", $"{databaseInfo.ServerNaam},{databaseInfo.Port}");
         }
         else
         {
            connectionString.Add("Server", databaseInfo.ServerNaam);
         }

         // Trusted connections leave out Uid and Pwd entirely.
         if (databaseInfo.IsTrusted)
         {
            connectionString.Add("Trusted_Connection", "Yes");
         }
         else
         {
            connectionString.Add("Uid", databaseInfo.GebruikersNaam);
            connectionString.Add("Pwd", databaseInfo.Wachtwoord);
         }

         connectionString.Add("Database", databaseInfo.DataBaseNaam);


         return connectionString.ConnectionString;
      }


      #region IDataErrorInfo Members

      public string Error
      {
         get { throw new NotSupportedException(); }
      }

      /// <summary>
      /// The field name is compared case-sensitively with property names, and any unmatched name
      /// yields null, meaning no error.
      /// </summary>
      public string this[string fieldName]
      {
         get
         {
            if (fieldName == "ServerName")
            {
               if (string.IsNullOrEmpty(this.ServerName))
                  return "'SQL Server' is een verplicht veld.";
            }
            else if (fieldName == "Port")
            {
               if (!IsStandaardPort)
               {
                  // A custom port that is null or 0 counts as missing.
                  if ((Port ?? 0) == 0)
                     return "In geval van een afwijkende poort is 'Poortnummer' een verplicht veld.";
               }
            }
            else if (fieldName == "DatabaseName")
            {
               if (string.IsNullOrEmpty(this.DatabaseName))
                  return "'Database' is een verplicht veld.";
            }
            else if (fieldName == "Gebruikersnaam")
            {
               // This rule and the next apply only while Windows authentication is off.
               if (!_isWindowsAuthentication && string.IsNullOrEmpty(this.Gebruikersnaam))
                  return "In geval van Windows Authentication is 'Gebruikersnaam' een verplicht veld.";
            }
            else if (fieldName == "Wachtwoord")
            {
               if (!_isWindowsAuthentication && string.IsNullOrEmpty(this.Wachtwoord))
                  return "In geval van Windows Authentication is 'Wachtwoord' een verplicht veld.";
            }

            return null;
         }
      }

      #endregion IDataErrorInfo Members

      #region PropertyChanged

      public event PropertyChangedEventHandler PropertyChanged;

      protected void OnPropertyChanged(string propertyName)
      {
         var e = new PropertyChangedEventArgs(propertyName);
         // The handler is taken into a local before the check, so an unsubscribe in between cannot
         // leave a null delegate to invoke.
         PropertyChangedEventHandler handler = PropertyChanged;

         if (null != handler)
            handler(this, e);
      }

      #endregion PropertyChanged
   }
}
