/*
 * Gives the program one lazily loaded view of its configuration, built as a chain of sources: a
 * registry accessor gives the folder of the machine XML file, the machine file gives the server
 * and user folders, and the server file supplies database details and connection strings. Each
 * accessor and derived value is cached in a field on first use and stays cached until Reload,
 * ReloadCurrent or a setter clears it. RaiseException decides whether a failure reaches the caller
 * as an exception or comes back as null or a default value. Variables are stored under
 * "section.subsection.variable" keys; a read with no level searches the user, then machine, then
 * server file. Errors walks the same chain in dependency order and collects what is missing.
 */
using BRANODEX.Configuration.XmlConfiguration;
using BRANODEX.Base;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace BRANODEX.Configuration
{
    /// <summary>
    /// Instances are normally reached through Current; every cache below is per instance, so a
    /// second instance would load its own copies of the files.
    /// </summary>
    public class ConfigService
    {
        #region Singleton

        /// <summary>
        /// Created on the first read of Current; ReloadCurrent sets it back to null so the next
        /// read builds an instance with empty caches.
        /// </summary>
        private static ConfigService _current;

        /// <summary>
        /// Current singleton instance
        /// </summary>
        public static ConfigService Current => _current ?? (_current = new ConfigService());

        #endregion Singleton

        #region Fields

        /// <summary>
        /// Null in any of these accessor fields means "not loaded yet"; each property getter fills
        /// its field on first successful access.
        /// </summary>
        private ISettingAccessor _settings;
        /// <summary>
        /// Loaded from the folder named by the registry accessor; the server and user accessors
        /// both depend on it.
        /// </summary>
        private ISettingAccessor _machineSettings;
        /// <summary>
        /// Its folder comes from the ServerPath entry in the machine file, so it can only load
        /// after MachineSettings does.
        /// </summary>
        private ISettingAccessor _serverSettings;
        /// <summary>
        /// Its folder comes from the UserPath entry in the machine file, which is filled with
        /// DefaultUserPath when empty.
        /// </summary>
        private ISettingAccessor _userSettings;

        /// <summary>
        /// Filled from the user file; the Credentials setter and Reload clear it.
        /// </summary>
        private Credentials _credentials;
        /// <summary>
        /// Filled from the server file; the DataBaseDetails setter and Reload clear it together
        /// with both connection strings.
        /// </summary>
        private DataBaseInfo _databaseInfo;

        /// <summary>
        /// Cached result of ServerSettings.GetSqlConnectionString; UpdateSysteemTabel opens its
        /// connection with it.
        /// </summary>
        private string _sqlConnectionString;

        /// <summary>
        /// Reload does not clear this field, so the driver found first is kept for the life of the
        /// instance.
        /// </summary>
        private OdbcDriverInfo _odbcDriver;
        /// <summary>
        /// Cached result of ServerSettings.GetOdbcConnectionString, cleared in the same places as
        /// the SQL string.
        /// </summary>
        private string _odbcConnectionString;

        /// <summary>
        /// Registry accessor for the report key; it can come from the local machine or the current
        /// user hive.
        /// </summary>
        private ISettingAccessor _reportSettings;
        /// <summary>
        /// Reload does not clear this field; it is resolved once per instance.
        /// </summary>
        private string _moduleName;

        /// <summary>
        /// These file names are combined with the folders read from the registry or the machine
        /// file; the folder alone is what the settings store.
        /// </summary>
        private const string MachineSettingsFileName = "MachineInstellingen.xml";
        private const string ServerSettingsFileName = "ServerInstellingen.xml";
        private const string UserSettingsFileName = "GebruikersInstellingen.xml";

        #endregion Fields

        /// <summary>
        /// Raises a configuration exception if the to-be-returned value is wrong or not available instead of returning null.
        /// Can be useful to not have to wrap getting a config value in a try-catch.
        /// </summary>
        public bool RaiseException { get; set; } = true;

        /// <summary>
        /// Loads or reloads all config settings
        /// </summary>
        public void Reload()
        {
            // Only clears caches and reads nothing; each property reloads on its next access, so a
            // missing file or key is reported then, not here.
            _credentials = null;
            _sqlConnectionString = null;
            _odbcConnectionString = null;
            _databaseInfo = null;
            _userSettings = null;
            _serverSettings = null;
            _machineSettings = null;
            _settings = null;
            _reportSettings = null;
        }

        /// <summary>
        /// Checks the terminal server session state
        /// </summary>
        public bool IsTerminalServerSession => NativeMethods.IsTerminalServerSession;

        #region ISettingAccessor

        /// <summary>
        /// All Settings (in SOFTWARE\WelraLor)
        /// </summary>
        public ISettingAccessor Settings
        {
            get
            {
                // A null from the registry provider is not cached, so the next access tries again.
                if (_settings == null)
                {
                    try
                    {
                        // This is the root of the whole chain; MachineSettings, and through it
                        // every other accessor, is reached from here.
                        _settings = RegistryKeyProvider.GetRegistryKeySettingAccessor("SOFTWARE\\WelraLor");
                        if (_settings == null)
                        {
                            // Turns "key not found" into an exception so it follows the same
                            // RaiseException rule as any error the provider itself throws.
                            throw new Exception("Registry Settings Not Found");
                        }
                    }
                    catch (Exception) when (!RaiseException)
                    {
                        // With RaiseException on, the filter is false and the original exception
                        // reaches the caller unwrapped, unlike the XML accessors below, which wrap
                        // theirs in InitializeException.
                        return null;
                    }
                }
                return _settings;
            }
        }

        /// <summary>
        /// Machine Config Instellingen
        /// Config Location: \MachineInstellingen.xml
        /// </summary>
        public ISettingAccessor MachineSettings
        {
            get
            {
                // Unlike the server and user files, the machine folder and file are never created
                // here; both must already exist.
                if (_machineSettings == null)
                {
                    try
                    {
                        // The registry value "MachineInstellingen" holds a folder, not a file. If
                        // Settings came back null because RaiseException is off, this call throws
                        // a NullReferenceException, which the catch below turns into null.
                        string xmlFolder = Settings.GetPath("MachineInstellingen");
                        if (string.IsNullOrEmpty(xmlFolder))
                        {
                            throw new KeyNotFoundException("MachineInstellingen Not Found in Registry");
                        }

                        if (!Directory.Exists(xmlFolder))
                        {
                            throw new DirectoryNotFoundException($"Machine Settings Directory Not Found: \"{xmlFolder}\"");
                        }

                        string fileName = Path.Combine(xmlFolder, MachineSettingsFileName);
                        if (!File.Exists(fileName))
                        {
                            throw new FileNotFoundException($"Machine Settings File Not Found: \"{fileName}\"");
                        }

                        // Only reached after the folder and file checks pass, so a null cache
                        // always means the file was missing or failed to load.
                        _machineSettings = XmlConfigurationSettingAccessor.GetInstance(fileName);
                    }
                    catch (Exception e)
                    {
                        // Every failure, including one from Settings, is rethrown as
                        // InitializeException with the same message and the original as inner
                        // exception; Errors relies on that message.
                        if (RaiseException)
                        {
                            throw new InitializeException(e.Message, e);
                        }
                        return null;
                    }
                }
                return _machineSettings;
            }
        }

        /// <summary>
        /// Server Config Instellingen
        /// Config Location: "ServerPath"\ServerInstellingen.xml
        /// </summary>
        public ISettingAccessor ServerSettings
        {
            get
            {
                // Needs MachineSettings to load first; a failure there surfaces here as a wrapped
                // InitializeException.
                if (_serverSettings == null)
                {
                    try
                    {
                        string xmlFolder = MachineSettings.GetPath(StandardLocation.ServerPath);
                        if (string.IsNullOrEmpty(xmlFolder))
                        {
                            throw new KeyNotFoundException($"{StandardLocation.ServerPath} Not Found in Machine Settings");
                        }

                        // The folder must exist, but a missing ServerInstellingen.xml inside it is
                        // created empty, so a fresh server folder is accepted.
                        if (!Directory.Exists(xmlFolder))
                        {
                            throw new DirectoryNotFoundException($"Server Settings Directory Not Found: \"{xmlFolder}\"");
                        }

                        string fileName = Path.Combine(xmlFolder, ServerSettingsFileName);
                        if (!File.Exists(fileName))
                        {
                            // Creating the file before GetInstance means the accessor always opens
                            // an existing file.
                            XmlConfigurationSettingAccessor.CreateNew(fileName);
                        }

                        _serverSettings = XmlConfigurationSettingAccessor.GetInstance(fileName);
                    }
                    catch (Exception e)
                    {
                        if (RaiseException)
                        {
                            throw new InitializeException(e.Message, e);
                        }
                        return null;
                    }
                }
                return _serverSettings;
            }
        }

        /// <summary>
        /// Stored in the machine file with the variable unexpanded; MakeConfigBase expands it
        /// explicitly before creating the folder.
        /// </summary>
        private const string DefaultUserPath = @"%APPDATA%\WelraLor";

        /// <summary>
        /// User Config Instellingen
        /// Config Location: "UserPath"\GebruikersInstellingen.xml
        /// </summary>
        public ISettingAccessor UserSettings
        {
            get
            {
                // The user file is the most forgiving link in the chain: a missing path, folder or
                // file is created instead of reported.
                if (_userSettings == null)
                {
                    try
                    {
                        string xmlFolder = MachineSettings.GetPath(StandardLocation.UserPath);
                        // An empty UserPath writes the default into the machine file, so reading
                        // UserSettings can change MachineInstellingen.xml.
                        if (string.IsNullOrEmpty(xmlFolder))
                        {
                            MachineSettings.SetPath(StandardLocation.UserPath, DefaultUserPath);
                            // The value is read back through GetPath rather than taken from
                            // DefaultUserPath, so the folder used is whatever GetPath returns for
                            // the stored value.
                            xmlFolder = MachineSettings.GetPath(StandardLocation.UserPath);
                        }
                        if (!Directory.Exists(xmlFolder))
                        {
                            // CreateDirectory creates every missing parent as well, so a deep user
                            // path needs no earlier setup.
                            Directory.CreateDirectory(xmlFolder);
                        }

                        string fileName = Path.Combine(xmlFolder, UserSettingsFileName);
                        if (!File.Exists(fileName))
                        {
                            XmlConfigurationSettingAccessor.CreateNew(fileName);
                        }

                        _userSettings = XmlConfigurationSettingAccessor.GetInstance(fileName);
                    }
                    catch (Exception e)
                    {
                        if (RaiseException)
                        {
                            throw new InitializeException(e.Message, e);
                        }
                        return null;
                    }
                }
                return _userSettings;
            }
        }

        #endregion ISettingAccessor

        #region Credentials

        /// <summary>
        /// Logged on Userid and Encrypted Password to Login
        /// </summary>
        public Credentials Credentials
        {
            get
            {
                // A null result from the user file is not cached, so every read retries until
                // credentials are stored.
                if (_credentials == null)
                {
                    try
                    {
                        // With RaiseException on, an InitializeException from UserSettings passes
                        // straight through, because the filter only catches when it is off.
                        _credentials = UserSettings.GetCredentials();
                    }
                    catch (Exception) when (!RaiseException)
                    {
                    }
                }
                return _credentials;
            }
            set
            {
                // Clearing first makes the next get read back what was actually stored in the user
                // file rather than the value passed in.
                _credentials = null; // Force reload
                // Assigning null deletes the stored credentials instead of storing an empty entry.
                if (value != null)
                {
                    UserSettings.SetCredentials(value);
                }
                else
                {
                    UserSettings.RemoveCredentials();
                }
            }
        }

        #endregion Credentials

        #region DataBaseDetails & Connection

        /// <summary>
        /// Location of the database
        /// </summary>
        public DataBaseInfo DataBaseDetails
        {
            get
            {
                // Cached after the first successful read; DatabaseNaam and ServerNaam below read
                // the server file again and do not use this cache.
                if (_databaseInfo == null)
                {
                    try
                    {
                        _databaseInfo = ServerSettings.GetDatabaseInfo();
                    }
                    catch (Exception) when (!RaiseException)
                    {
                    }
                }
                return _databaseInfo;
            }
            set
            {
                _databaseInfo = null; // Force reload
                // Both connection strings are read from the same server settings that this setter
                // rewrites, so they are dropped to force a rebuild on the next read.
                _sqlConnectionString = null;
                _odbcConnectionString = null;
                if (value != null)
                {
                    ServerSettings.SetDatabaseInfo(value);
                }
                else
                {
                    ServerSettings.RemoveDatabaseInfo();
                }
            }
        }

        #region Sql

        /// <summary>
        /// The connection string to the database on the server
        /// </summary>
        public string SqlConnectionString
        {
            get
            {
                // The Credentials setter does not clear this cache, so only Reload or the
                // DataBaseDetails setter forces a new string.
                if (_sqlConnectionString == null)
                {
                    try
                    {
                        _sqlConnectionString = ServerSettings.GetSqlConnectionString();
                    }
                    catch (Exception) when (!RaiseException)
                    {
                    }
                }
                return _sqlConnectionString;
            }
        }

        #endregion Sql

        #region Odbc

        /// <summary>
        /// Looked up once and outside any try, so an exception from GetOdbcDriver reaches the
        /// caller whatever RaiseException says.
        /// </summary>
        public OdbcDriverInfo OdbcDriver => _odbcDriver ?? (_odbcDriver = DatabaseExtensions.GetOdbcDriver());

        /// <summary>
        /// The connection string to the database on the server
        /// </summary>
        public string OdbcConnectionString
        {
            get
            {
                if (_odbcConnectionString == null)
                {
                    try
                    {
                        // Passing the driver as a delegate means OdbcDriver is only looked up if
                        // GetOdbcConnectionString invokes it.
                        _odbcConnectionString = ServerSettings.GetOdbcConnectionString(() => OdbcDriver);
                    }
                    catch (Exception) when (!RaiseException)
                    {
                    }
                }
                return _odbcConnectionString;
            }
        }

        #endregion Odbc

        #endregion DataBaseDetails & Connection

        #region Errors & Paths

        /// <summary>
        /// Any errors that remain to be solved
        /// </summary>
        public string[] Errors
        {
            get
            {
                // Forces RaiseException on so every probe below throws and its message can be
                // collected; the saved value is restored before each return.
                bool raiseException = RaiseException;
                RaiseException = true;

                // An empty array returned at the end means every check passed.
                System.Collections.Generic.List<string> erros = new System.Collections.Generic.List<string>();

                // The three accessors are probed in dependency order and the method stops at the
                // first failure, since each later one needs the earlier. Example: a missing
                // registry key returns a single message and skips the machine and server checks.
                try
                {
                    // initialize
                    _ = Settings;
                }
                catch (Exception ex)
                {
                    // The message is the one from the InitializeException, which carries the
                    // original message unchanged.
                    erros.Add(ex.Message);
                    RaiseException = raiseException;
                    return erros.ToArray();
                }

                try
                {
                    // initialize
                    _ = MachineSettings;
                }
                catch (Exception ex)
                {
                    erros.Add(ex.Message);
                    RaiseException = raiseException;
                    return erros.ToArray();
                }

                #region Paths // Machine Settings

                try
                {
                    // initialize
                    _ = ServerSettings;
                }
                catch (Exception ex)
                {
                    erros.Add(ex.Message);
                    RaiseException = raiseException;
                    return erros.ToArray();
                }

                // From here on, path problems accumulate instead of stopping the method, so one
                // call can report several missing folders.
                string machinePath = MachinePath;
                // Null means the entry is absent; an empty string is not null, fails
                // Directory.Exists and is reported as "Path Not Found: " with nothing after it.
                if (machinePath == null)
                {
                    erros.Add("MachinePath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(machinePath))
                {
                    erros.Add("Machine Path Not Found: " + machinePath);
                }
                string classicPath = ClassicPath;
                if (classicPath == null)
                {
                    erros.Add("ClassicPath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(classicPath))
                {
                    erros.Add("Classic Path Not Found: " + classicPath);
                }
                string licenseInfo = LicensePath;
                if (licenseInfo == null)
                {
                    erros.Add("LicensePath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(licenseInfo))
                {
                    erros.Add("License Path Not Found: " + licenseInfo);
                }
                string progPath = ProgPath;
                if (progPath == null)
                {
                    erros.Add("ProgPath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(progPath))
                {
                    erros.Add("Programs Path Not Found: " + progPath);
                }
                string logPath = LogPath;
                if (logPath == null)
                {
                    erros.Add("LogPath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(logPath))
                {
                    erros.Add("Log Path Not Found: " + logPath);
                }
                string dataPath = DataPath;
                if (dataPath == null)
                {
                    erros.Add("DataPath Not Found in Machine Settings");
                }
                else if (!Directory.Exists(dataPath))
                {
                    erros.Add("Data Path Not Found: " + dataPath);
                }
                // Unlike the paths above, this entry is read from the server file, as the message
                // says.
                string digitaalDossier = DigitaalDossier;
                if (digitaalDossier == null)
                {
                    erros.Add("DigitaalDossier Not Found in Server Settings");
                }
                else if (!Directory.Exists(digitaalDossier))
                {
                    erros.Add("DigitaalDossier Path Not Found: " + digitaalDossier);
                }

                #endregion Paths

                #region Database Versions // Server Settings

                // Database version checks run last and only after all accessors loaded; a failure
                // ends the method like the accessor probes do.
                try
                {
                    ServerSettings.ThrowIfDatabaseErrors();
                }
                catch (Exception ex)
                {
                    erros.Add(ex.Message);
                    RaiseException = raiseException;
                    return erros.ToArray();
                }

                #endregion Database Versions

                RaiseException = raiseException;
                return erros.ToArray();
            }
        }

        /// <summary>
        /// Initializes the base paths in the machine settings:
        ///  the machine path (from the registry), the server path and the user path
        ///  </summary>
        public void MakeConfigBase(string serverPath = null, string userPath = null)
        {
            // Points MachinePath at the same registry folder that the machine file is loaded from.
            // MachineSettings must load here, so the folder and MachineInstellingen.xml must
            // already exist.
            MachineSettings.SetPath(StandardLocation.MachinePath, Settings.GetPath("MachineInstellingen", false));

            // An empty or null serverPath leaves the stored ServerPath as it is.
            if (!string.IsNullOrEmpty(serverPath))
            {
                MachineSettings.SetPath(StandardLocation.ServerPath, serverPath);

                // Dropping the cache makes the next ServerSettings read use the new folder;
                // _userSettings is not cleared here, so a user file already loaded stays in use
                // until Reload.
                _serverSettings = null; // Force reload
                // Reading the stored value back makes the folder created below match what GetPath
                // returns for the stored path.
                serverPath = MachineSettings.GetPath(StandardLocation.ServerPath);
                if (!Directory.Exists(serverPath))
                {
                    Directory.CreateDirectory(serverPath);
                }
            }

            // Unlike serverPath, an empty userPath is not skipped; it falls back to the default
            // and is always written.
            if (string.IsNullOrEmpty(userPath))
            {
                userPath = DefaultUserPath;
            }

            // The user path is stored unexpanded, for example %APPDATA%\WelraLor. It is expanded
            // only to create the folder on this machine.
            MachineSettings.SetPath(StandardLocation.UserPath, userPath);

            userPath = PathExtensions.ExpandEnvironmentVariables(userPath);
            if (!Directory.Exists(userPath))
            {
                Directory.CreateDirectory(userPath);
            }
        }

        /// <summary>
        /// The application root path on the users computer
        /// Application exe folder
        /// </summary>
        public string MachinePath
        {
            get
            {
                // Each path getter below reads the machine file on every call with no field of its
                // own; only the accessor behind it is cached.
                try
                {
                    return MachineSettings.GetPath(StandardLocation.MachinePath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            // Setters have no catch, so any error from loading or writing the machine file reaches
            // the caller regardless of RaiseException.
            set
            {
                MachineSettings.SetPath(StandardLocation.MachinePath, value);
            }
        }

        /// <summary>
        /// The data path on the users computer
        /// %APPDATA%\WelraLor
        /// </summary>
        public string UserPath
        {
            // Returns the stored value; when it was written by MakeConfigBase or the UserSettings
            // getter it may still contain the unexpanded variable.
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.UserPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.UserPath, value);
            }
        }

        /// <summary>
        /// The server path of the users applications
        /// </summary>
        public string ServerPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.ServerPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            // Changing this does not clear _serverSettings, so an already loaded server file stays
            // in use until Reload or MakeConfigBase.
            set
            {
                MachineSettings.SetPath(StandardLocation.ServerPath, value);
            }
        }

        /// <summary>
        /// The license path on the network
        /// </summary>
        public string LicensePath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.LicensePath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.LicensePath, value);
            }
        }

        private const string LicenseFileName = "BRANODEX-License.xml";

        public string LicenseFile
        {
            get
            {
                // Null or empty is returned as it is. Example: a LicensePath of C:\Lic gives
                // C:\Lic combined with LicenseFileName.
                string path = LicensePath;
                if (!string.IsNullOrEmpty(path))
                {
                    path = Path.Combine(path, LicenseFileName);
                }
                return path;
            }
        }

        /// <summary>
        /// The network path of the programs
        /// </summary>
        public string ProgPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.ProgPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.ProgPath, value);
            }
        }

        /// <summary>
        /// Network path of the classic programs
        /// </summary>
        public string ClassicPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.ClassicPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.ClassicPath, value);
            }
        }

        #region BRANODEX-Report

        public ISettingAccessor ReportSettings
        {
            get
            {
                // A null result is not cached, so every access repeats the registry lookups; there
                // is no try, so registry errors propagate whatever RaiseException says.
                if (_reportSettings == null)
                {
                    // Prefers a writable local machine key and falls back to a read-only one when
                    // the writable open returns null.
                    ISettingAccessor reportSettings =
                        RegistryKeySettingAccessor.GetLocalMachineInstance("SOFTWARE\\WelraLor\\BRANODEX-Report") ??
                        RegistryKeySettingAccessor.GetLocalMachineReadOnlyInstance("SOFTWARE\\WelraLor\\BRANODEX-Report");

                    // A RegKeyLevel value of "HKEY_CURRENT_USER" in the machine key redirects to
                    // the current user hive even when the machine key opened.
                    if (reportSettings == null || reportSettings.ValueOf<string>("RegKeyLevel", null) == "HKEY_CURRENT_USER")
                    {
                        // If this also returns null, _reportSettings stays null and the report
                        // properties below return null or do nothing.
                        reportSettings =
                            RegistryKeySettingAccessor.GetCurrentUserInstance("SOFTWARE\\WelraLor\\BRANODEX-Report") ??
                            RegistryKeySettingAccessor.GetCurrentUserReadOnlyInstance("SOFTWARE\\WelraLor\\BRANODEX-Report");
                    }

                    _reportSettings = reportSettings;
                }
                return _reportSettings;
            }
        }

        /// <summary>
        /// The network path of the BRANODEX-Report (ClickOnce location)
        /// </summary>
        public string ReportPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.ReportPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.ReportPath, value);
            }
        }

        /// <summary>
        /// The network path of the BRANODEX-Report license
        /// </summary>
        public string ReportLicensePath
        {
            get
            {
                try
                {
                    // The null-conditional turns a missing report key into null without an
                    // exception.
                    return ReportSettings?.GetPath("Locatie");
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                // A null accessor gives null here, and null == false is false, so a missing key
                // and a read-only key both make the setter do nothing.
                if (ReportSettings?.IsReadOnly == false)
                {
                    ReportSettings.SetValueOf<string>("Locatie", value);
                }
            }
        }

        /// <summary>
        /// The path where the docmaker sjabloon is located
        /// </summary>
        public string PmReportSjabloon
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.PmReportSjabloon);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.PmReportSjabloon, value);
            }
        }

        #endregion BRANODEX-Report

        /// <summary>
        /// The Temp path of the users account
        /// </summary>
        public string TempPath
        {
            get
            {
                // Read from the process environment, not from any settings file; null when TEMP is
                // not set.
                return Environment.GetEnvironmentVariable("TEMP");
            }
        }

        /// <summary>
        /// The network Log path where the logs are located of the users account
        /// </summary>
        public string LogPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.LogPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.LogPath, value);
            }
        }

        /// <summary>
        /// The network path where the data (e.g. .rel and .dbf-files) resides
        /// </summary>
        public string DataPath
        {
            get
            {
                try
                {
                    return MachineSettings.GetPath(StandardLocation.DataPath);
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                MachineSettings.SetPath(StandardLocation.DataPath, value);
            }
        }

        /// <summary>
        /// The Docmaker path on the users computer
        /// </summary>
        public string DocmakerPath
        {
            get
            {
                try
                {
                    // A user value overrides the machine value; null is returned when neither file
                    // has the path.
                    if (UserSettings.HasPath(StandardLocation.DocmakerPath))
                    {
                        return UserSettings.GetPath(StandardLocation.DocmakerPath);
                    }

                    if (MachineSettings.HasPath(StandardLocation.DocmakerPath))
                    {
                        return MachineSettings.GetPath(StandardLocation.DocmakerPath);
                    }
                }
                catch (Exception) when (!RaiseException)
                {
                }
                return null;
            }
            set
            {
                // Writes only the user file, so the machine value stays as the fallback for other
                // users.
                UserSettings.SetPath(StandardLocation.DocmakerPath, value);
            }
        }

        /// <summary>
        /// The path where the digital dossier resides
        /// </summary>
        public string DigitaalDossier
        {
            get
            {
                try
                {
                    // Reads the key by name from the server file, the same key that SetDossier
                    // writes for this type at server level.
                    return ServerSettings.GetPath("DigitaalDossier");
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                // Goes through SetDossier, so setting this also updates the database table, not
                // only the settings file.
                SetDossier(ConfigLevel.Server, DossierType.DigitaalDossier, value);
            }
        }

        /// <summary>
        /// The path where the documents of the personnel resides
        /// </summary>
        public string PersoneelsDossier
        {
            get
            {
                try
                {
                    return ServerSettings.GetPath("PersoneelsDossier");
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
            set
            {
                SetDossier(ConfigLevel.Server, DossierType.Personeel, value);
            }
        }

        public string DatabaseNaam
        {
            get
            {
                try
                {
                    // Reads the server file on each call instead of using the DataBaseDetails
                    // cache; a null info object throws a NullReferenceException that is only
                    // swallowed when RaiseException is off.
                    return ServerSettings.GetDatabaseInfo().DataBaseNaam;
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
        }

        public string ServerNaam
        {
            get
            {
                try
                {
                    return ServerSettings.GetDatabaseInfo().ServerNaam;
                }
                catch (Exception) when (!RaiseException)
                {
                    return null;
                }
            }
        }

        #endregion Properties

        public string ModuleName
        {
            get
            {
                // Falls back to "General" when there is no entry assembly; with RaiseException
                // off, a swallowed exception leaves the field null and the next read tries again.
                if (_moduleName == null)
                {
                    try
                    {
                        // KeyOf uses this as the section name when the caller gives none, so it
                        // decides which section unqualified variables land in.
                        _moduleName = System.Reflection.Assembly.GetEntryAssembly()?.GetModuleName("General") ?? "General";
                    }
                    catch (Exception) when (!RaiseException)
                    {
                    }
                }
                return _moduleName;
            }
        }

        public int Databaseversie
        {
            get
            {
                try
                {
                    return ServerSettings.GetDatabaseVersion();
                }
                catch (Exception) when (!RaiseException)
                {
                    // Zero stands for "unknown version" only when RaiseException is off; otherwise
                    // the exception reaches the caller.
                    return 0;
                }
            }
        }

        #region Dossiers

        public void SetDossier(DossierType dossierType, string dossierPath)
        {
            // Dossier paths given without a level are stored in the server file.
            SetDossier(ConfigLevel.Server, dossierType, dossierPath);
        }

        public void SetDossier(ConfigLevel configLevel, DossierType dossierType, string dossierPath)
        {
            // Rejects numeric values cast to DossierType that are not declared members before the
            // switch is reached.
            if (!Enum.IsDefined(typeof(DossierType), dossierType))
            {
                throw new ArgumentOutOfRangeException(nameof(dossierType), dossierType, "Invalid DossierType");
            }

            switch (dossierType)
            {
                case DossierType.DigitaalDossier:
                    {
                        // The settings file is written before the database; if the database update
                        // throws, the file already holds the new path.
                        SetValueOf(configLevel, "DigitaalDossier", dossierPath);
                        // DirDos and PersDos are column names in the Systeem table;
                        // UpdateSysteemTabel leaves the database alone when the column does not
                        // exist.
                        UpdateSysteemTabel("DirDos", dossierPath);
                        break;
                    }
                case DossierType.Personeel:
                    {
                        SetValueOf(configLevel, "PersoneelsDossier", dossierPath);
                        UpdateSysteemTabel("PersDos", dossierPath);
                        break;
                    }
                default:
                    {
                        // Reached only by declared DossierType members other than the two handled
                        // above.
                        throw new NotSupportedException();
                    }
            }
        }

        #endregion Dossiers

        #region Variables

        /// <summary>
        /// Gets the value of the specified variable inside the (current) config (either user, machine or server) or the specified default value if not found.
        /// </summary>
        public T GetVariable<T>(Setter setter, T defaultValue = default)
        {
            // The Setter supplies both the key parts and the level, so this is the only read
            // overload that can target one file directly.
            if (setter == null)
            {
                throw new ArgumentNullException(nameof(setter));
            }

            string key = KeyOf(setter.Section, setter.SubSection, setter.Variable);

            return ValueOf<T>(setter.Level, key, defaultValue);
        }

        /// <summary>
        /// Gets the value of the specified variable inside the (current) config (either user, machine or server) or the specified default value if not found.
        /// The 'General' section name is used and the variableName.
        /// </summary>
        public T GetVariable<T>(string variableName, T defaultValue = default)
        {
            // Example: GetVariable<int>("Timeout") looks up "General.General.Timeout" in the user,
            // then machine, then server file.
            string key = KeyOf("General", null, variableName);

            return ValueOf<T>(ConfigLevel.Unknown, key, defaultValue);
        }

        /// <summary>
        /// Gets the value of the specified variable inside the (current) config (either user, machine or server) or the specified default value if not found.
        /// The 'General' subsectionName is used and the sectionName and variableName.
        /// </summary>
        public T GetVariable<T>(string sectionName, string variableName, T defaultValue = default)
        {
            // Example: GetVariable<string>("Print", "Printer") looks up "Print.General.Printer"; a
            // null or empty section uses ModuleName instead.
            string key = KeyOf(sectionName, null, variableName);

            return ValueOf<T>(ConfigLevel.Unknown, key, defaultValue);
        }

        /// <summary>
        /// Gets the value of the specified variable inside the (current) config (either user, machine or server) or the specified default value if not found.
        /// </summary>
        public T GetVariable<T>(string sectionName, string subSectionName, string variableName, T defaultValue = default)
        {
            string key = KeyOf(sectionName, subSectionName, variableName);

            return ValueOf<T>(ConfigLevel.Unknown, key, defaultValue);
        }

        /// <summary>
        /// Sets the specified variable inside the specified config (user, machine or server)
        /// </summary>
        public T SetVariable<T>(Setter setter, T value)
        {
            if (setter == null)
            {
                throw new ArgumentNullException(nameof(setter));
            }

            string key = KeyOf(setter.Section, setter.SubSection, setter.Variable);

            // Returns the value passed in so a call can be used inline in an assignment.
            SetValueOf(setter.Level, key, value);
            return value;
        }

        /// <summary>
        /// Sets the specified variable inside the user config.
        /// The 'General' section name is used and the variableName.
        /// </summary>
        public T SetVariable<T>(string variableName, T value)
        {
            string key = KeyOf("General", null, variableName);

            // Example: SetVariable("Copies", 2) writes "General.General.Copies" to the user file
            // and returns 2.
            SetValueOf(ConfigLevel.User, key, value);
            return value;
        }

        /// <summary>
        /// Sets the specified variable inside the user config.
        /// The 'General' subsectionName is used and the sectionName and variableName.
        /// </summary>
        public T SetVariable<T>(string sectionName, string variableName, T value)
        {
            string key = KeyOf(sectionName, null, variableName);

            // The string overloads always write the user file; only the Setter and ConfigLevel
            // overloads can reach the machine or server file.
            SetValueOf(ConfigLevel.User, key, value);
            return value;
        }

        /// <summary>
        /// Sets the specified variable inside the user config.
        /// </summary>
        public T SetVariable<T>(string sectionName, string subSectionName, string variableName, T value)
        {
            string key = KeyOf(sectionName, subSectionName, variableName);

            SetValueOf(ConfigLevel.User, key, value);
            return value;
        }

        /// <summary>
        /// Sets the specified variable inside the specified config (user, machine or server)
        /// </summary>
        public T SetVariable<T>(ConfigLevel configLevel, string sectionName, string subSectionName, string variableName, T value)
        {
            string key = KeyOf(sectionName, subSectionName, variableName);

            // Unlike the other overloads, the level is passed through, so Unknown or Application
            // here still ends up in the user file.
            SetValueOf(configLevel, key, value);
            return value;
        }

        /// <summary>
        /// Removes the specified variable from the user config.
        /// The 'General' subsectionName is used and the sectionName and variableName.
        /// </summary>
        public void RemoveVariable(string sectionName, string variableName)
        {
            string key = KeyOf(sectionName, null, variableName);

            // Removes only from the user file, so a machine or server value with the same key
            // becomes visible to GetVariable again.
            Remove(ConfigLevel.User, key);
        }

        /// <summary>
        /// Removes the specified variable from the user config.
        /// </summary>
        public void RemoveVariable(string sectionName, string subSectionName, string variableName)
        {
            string key = KeyOf(sectionName, subSectionName, variableName);

            Remove(ConfigLevel.User, key);
        }

        /// <summary>
        /// Returns the combined key
        /// </summary>
        private string KeyOf(string sectionName, string subSectionName, string variableName)
        {
            // The variable name is the only required part; an empty section or subsection is
            // filled with a default.
            if (string.IsNullOrEmpty(variableName))
            {
                throw new ArgumentNullException(nameof(variableName));
            }

            if (string.IsNullOrEmpty(sectionName))
            {
                // An empty section is replaced by ModuleName, so the same call can address
                // different keys in different programs; "General" is used when ModuleName is null.
                sectionName = ModuleName ?? "General";
            }

            if (string.IsNullOrEmpty(subSectionName))
            {
                subSectionName = "General";
            }

            // Example: section "Print", subsection null, variable "Copies" gives
            // "Print.General.Copies".
            return $"{sectionName}.{subSectionName}.{variableName}";
        }

        /// <summary>
        /// Sets the specified variable inside the specified config (user, machine or server)
        /// </summary>
        private void SetValueOf<T>(ConfigLevel configLevel, string key, T value)
        {
            // Checked before any file is loaded, so an invalid level fails without touching disk.
            if (!Enum.IsDefined(typeof(ConfigLevel), configLevel))
            {
                throw new ArgumentOutOfRangeException(nameof(configLevel), configLevel, "Invalid ConfigLevel");
            }
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            ISettingAccessor configFile;
            switch (configLevel)
            {
                case ConfigLevel.Server: configFile = ServerSettings; break;
                case ConfigLevel.Machine: configFile = MachineSettings; break;
                case ConfigLevel.User: configFile = UserSettings; break;
                // Unknown and Application write to the user file, matching the user-first
                // lookup in ValueOf.
                default: configFile = UserSettings; break;
            }
            // No catch here, so write errors reach the caller regardless of RaiseException.
            configFile.SetValueOf<T>(key, value);
        }

        /// <summary>
        /// Gets the value of the specified variable inside the (current) config (either user, machine or server) or the specified default value if not found.
        /// </summary>
        private T ValueOf<T>(ConfigLevel configLevel, string key, T defaultValue = default)
        {
            // The level and key are checked outside the try, so these argument errors are thrown
            // even when RaiseException is off.
            if (!Enum.IsDefined(typeof(ConfigLevel), configLevel))
            {
                throw new ArgumentOutOfRangeException(nameof(configLevel), configLevel, "Invalid ConfigLevel");
            }
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            try
            {
                ISettingAccessor configFile;
                switch (configLevel)
                {
                    case ConfigLevel.Server: configFile = ServerSettings; break;
                    case ConfigLevel.Machine: configFile = MachineSettings; break;

                    // A fixed level reads only that file and gets the caller's default when the
                    // key is absent there.
                    case ConfigLevel.User:
                        configFile = UserSettings;
                        break;

                    default:
                        // Each Has call loads the accessor it asks, so a user hit never loads the
                        // server file. The first file that has the key wins, so a user value
                        // shadows the same key at machine and server level.
                        if (UserSettings.Has(key)) { configFile = UserSettings; }
                        else if (MachineSettings.Has(key)) { configFile = MachineSettings; }
                        else if (ServerSettings.Has(key)) { configFile = ServerSettings; }
                        else { return defaultValue; }
                        break;
                }
                // The default is passed on as well, so a file that has the key but cannot convert
                // it can still fall back on it, depending on the accessor.
                return configFile.ValueOf<T>(key, defaultValue);
            }
            catch (Exception) when (!RaiseException)
            {
                return default;
            }
        }

        /// <summary>
        /// Removes the specified variable inside the specified config (user, machine or server)
        /// </summary>
        private void Remove(ConfigLevel configLevel, string key)
        {
            if (!Enum.IsDefined(typeof(ConfigLevel), configLevel))
            {
                throw new ArgumentOutOfRangeException(nameof(configLevel), configLevel, "Invalid ConfigLevel");
            }
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException(nameof(key));
            }

            ISettingAccessor configFile;
            switch (configLevel)
            {
                case ConfigLevel.Server: configFile = ServerSettings; break;
                case ConfigLevel.Machine: configFile = MachineSettings; break;
                case ConfigLevel.User: configFile = UserSettings; break;
                default: configFile = UserSettings; break;
            }
            // The null-conditional skips the removal when the accessor came back null because
            // RaiseException is off.
            configFile?.Remove(key);
        }

        #endregion Variables

        #region ExtraQuery's

        private void UpdateSysteemTabel(string columnName, string value)
        {
            // The connection is opened and disposed within this method, using the cached SQL
            // connection string.
            using (SqlConnection conn = new SqlConnection(SqlConnectionString))
            {
                conn.Open();

                using (SqlCommand command = new SqlCommand())
                {
                    command.Connection = conn;
                    // Checks the catalog for a table named Systeem with the given column, so
                    // databases without that column are left unchanged.
                    command.CommandText = "SELECT COUNT(*) FROM [sys].[tables] " +
                        "JOIN [sys].[columns] ON [sys].[tables].[object_id] = [sys].[columns].[object_id] " +
                        "WHERE [sys].[tables].[name] = 'Systeem' AND [sys].[columns].[name] = @ColumnName;";

                    // The column name can be passed as a parameter here because it is compared as
                    // a value in the WHERE clause.
                    command.Parameters.AddWithValue("@ColumnName", columnName);

                    // COUNT(*) comes back as an int, so the cast matches the scalar type.
                    if ((int)command.ExecuteScalar() == 0)
                    {
                        return;
                    }
                }

                using (SqlCommand command = new SqlCommand())
                {
                    command.Connection = conn;
                    // Identifiers cannot be SQL parameters, so the column name is placed in
                    // brackets in the text. There is no WHERE clause, so every row of Systeem gets
                    // the value.
                    command.CommandText = $"UPDATE [Systeem] SET [{columnName}] = @Value;";

                    // A null path is written as DBNull, clearing the column instead of passing a
                    // .NET null to the parameter.
                    command.Parameters.AddWithValue("@Value", value ?? (object)DBNull.Value);
                    command.ExecuteNonQuery();
                }
            }
        }

        #endregion ExtraQuery's

        #region Set Values

        /// <summary>
        /// Writes the selected paths to either the configured machine or server settings file
        /// </summary>
        /// <param name="configLevel">Server or machine; any other level writes to the user settings</param>
        /// <param name="standardLocation"></param>
        /// <param name="path"></param>
        public void SetPad(ConfigLevel configLevel, StandardLocation standardLocation, string path)
        {
            // No accessor cache is cleared here, so changing ServerPath or UserPath this way takes
            // effect only after Reload.
            switch (configLevel)
            {
                case ConfigLevel.Server:
                    ServerSettings.SetPath(standardLocation, path);
                    break;

                case ConfigLevel.Machine:
                    MachineSettings.SetPath(standardLocation, path);
                    break;

                default:
                    UserSettings.SetPath(standardLocation, path);
                    break;
            }
        }

        #endregion Set Values

        #region Remote Session

        /// <summary>
        /// Index passed to GetSystemMetrics; IsTerminalServerSession tests the low bit of the
        /// result.
        /// </summary>
        private const int RemoteSession = 0x1000;

        private static class NativeMethods
        {
            /// <summary>
            /// Called on every read of IsTerminalServerSession; the result is not cached.
            /// </summary>
            [DllImport("user32")]
            private static extern int GetSystemMetrics(int nIndex);

            public static bool IsTerminalServerSession => (GetSystemMetrics(RemoteSession) & 0x0001) != 0;
        }

        #endregion Remote Session

        public static void ReloadCurrent()
        {
            // Code that still holds the old instance keeps using it with its existing caches; only
            // later reads of Current get the fresh one.
            _current = null;
        }

        #region Exceptions

        /// <summary>
        /// These exceptions are nested in the class, so callers catch them as
        /// ConfigService.InitializeException and so on.
        /// </summary>
        [Serializable]
        public class ConversionException : ServiceException
        {
            public ConversionException(string message) : base(message) { }
        }

        [Serializable]
        public class DataBaseException : ServiceException
        {
            public DataBaseException(string message) : base(message) { }
        }

        /// <summary>
        /// Derives from Exception directly, unlike the others, so a catch for ServiceException does
        /// not catch it.
        /// </summary>
        [Serializable]
        public class DataBaseConnectionException : Exception
        {
            public DataBaseConnectionException(string message) : base(message) { }
            public DataBaseConnectionException(string message, Exception innerException) : base(message, innerException) { }
        }

        [Serializable]
        public class TypeException : ServiceException
        {
            public TypeException(string message) : base(message) { }
        }

        /// <summary>
        /// The accessor getters throw this with the original message and exception, which Errors
        /// reads back as plain text.
        /// </summary>
        [Serializable]
        public class InitializeException : ServiceException
        {
            public InitializeException(string message) : base(message) { }
            public InitializeException(string message, Exception innerException) : base(message, innerException) { }
        }

        #endregion Exceptions
    }
}
