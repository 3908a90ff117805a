using BRANODEX.Security.Cryptography;

using System;
using System.Data.Odbc;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;

namespace BRANODEX.Configuration
{
    /// <summary>
    /// Biedt een aantal hulpmiddelen in het omgang met databaseinstellingen.
    /// </summary>
    public static class DatabaseExtensions
    {
        private const string ServerTypeKey = "DataBase.Type";
        public const string ServerTypeSqlServer = "SQL";
        public const string DefaultServerType = ServerTypeSqlServer;
        private const string ServerNameKey = "DataBase.Server";
        public const string DefaultServerName = "";
        private const string NetworkProtocolKey = "DataBase.Protocol";
        public const string NetworkProtocolTcp = "TCP";
        public const string NetworkProtocolNamedPipes = "NAMED PIPES";
        public const string DefaultNetworkProtocol = NetworkProtocolTcp;
        private const string ServerPortKey = "DataBase.Port";
        public const int DefaultServerPort = 1433;
        private const string ConnectTimeoutKey = "Database.ConnectTimeout";
        public const int DefaultConnectTimeout = 30;
        private const string ConnectRetryCountKey = "Database.ConnectRetryCount";
        public const int DefaultConnectRetryCount = 3;
        private const string ConnectRetryIntervalKey = "Database.ConnectRetryInterval";
        public const int DefaultConnectRetryInterval = 10;
        private const string IsTrustedConnectionKey = "DataBase.IsTrusted";
        public const bool DefaultIsTrustedConnection = true;
        private const string UserNameKey = "DataBase.GebruikersNaam";
        private const string PasswordKey = "DataBase.WachtWoord";
        private const string DatabaseNameKey = "DataBase.Naam";
        public const string DefaultDatabaseName = "BRANODEX-Record_DATA";

        /// <summary>
        /// Shown when no connection can be made at all, either because the connection string could
        /// not be built or because opening the connection failed. Table and version problems get
        /// their own message instead.
        /// </summary>
        private const string ConnectionFailedMessage = "Het is niet gelukt een verbinding te maken met de database. \r\n        \r\nControleer als eerste of de databaseconnectie instellingen correct zijn ingevoerd. \r\n\r\nIndien dit het geval is bestaat de kans dat het probleem wordt veroorzaakt doordat uw SQL Server configuratieinstellingen op het gebruik van ‘dynamic ports’ is ingesteld zonder dat de systeem-service SQL Browser actief is. U kunt dit op 2 manieren oplossen:\r\n- SQL Server configuratieinstelling ‘dynamic ports’ uitzetten \r\n- Systeem-service SQL Browser aanzetten.";

        /// <summary>
        /// Controleert of de database informatie (server en database naam) aanwezig is.
        /// </summary>
        /// <param name="settings">Instellingen om informatie uit te lezen.</param>
        /// <returns>Geeft <c>True</c> als de configuratie informatie aanwezig is.</returns>
        public static bool IsDatabaseConfigured(this ISettingAccessor settings) {
            // Both values must be present as settings. No default is passed, so a missing key
            // gives null and the method returns false. A stored empty string still counts as
            // configured.
            return
                settings.GetDatabaseServerName() != null &&
                settings.GetDatabaseName() != null;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabaseServerType(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ServerTypeKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="serverType">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseServerType(this ISettingAccessor settings, string serverType) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // Trimming comes before the empty check, so input made only of whitespace is rejected
            // the same way as null.
            serverType = (serverType == null) ? null : serverType.Trim();
            if (string.IsNullOrEmpty(serverType)) {
                throw new ArgumentNullException("serverType");
            }
            // Only "SQL" is accepted, in any casing, and it is stored in the canonical form of
            // ServerTypeSqlServer. Any other value throws before anything is written.
            if ("SQL".Equals(serverType, StringComparison.InvariantCultureIgnoreCase)) {
                serverType = ServerTypeSqlServer;
            }
            else {
                throw new NotSupportedException("Server Type Not Supported: " + serverType + ". Supported values are: " + ServerTypeSqlServer);
            }

            // The value is written only when the key is missing or differs ignoring case. A change
            // that only alters the casing is not stored.
            if (!settings.Has(ServerTypeKey) ||
                !serverType.Equals(settings.ValueOf<string>(ServerTypeKey), StringComparison.InvariantCultureIgnoreCase)) {
                settings.SetValueOf(ServerTypeKey, serverType);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabaseServerName(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ServerNameKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="serverName">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseServerName(this ISettingAccessor settings, string serverName) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            serverName = (serverName == null) ? null : serverName.Trim();
            if (string.IsNullOrEmpty(serverName)) {
                throw new ArgumentNullException("serverName");
            }

            // The comparison ignores case, so renaming a server only by casing leaves the old
            // stored value in place.
            if (!settings.Has(ServerNameKey) ||
                !serverName.Equals(settings.ValueOf<string>(ServerNameKey), StringComparison.InvariantCultureIgnoreCase)) {
                settings.SetValueOf(ServerNameKey, serverName);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabaseNetworkProtocol(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(NetworkProtocolKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="serverProtocol">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseNetworkProtocol(this ISettingAccessor settings, string serverProtocol) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            serverProtocol = (serverProtocol == null) ? null : serverProtocol.Trim();
            if (string.IsNullOrEmpty(serverProtocol)) {
                throw new ArgumentNullException("serverProtocol");
            }

            // Both protocols are matched ignoring case and stored in their canonical upper-case
            // constant. This lets the connection-string builders compare with == against
            // NetworkProtocolTcp.
            if ("TCP".Equals(serverProtocol, StringComparison.InvariantCultureIgnoreCase)) {
                serverProtocol = NetworkProtocolTcp;
            }
            else if (NetworkProtocolNamedPipes.Equals(serverProtocol, StringComparison.InvariantCultureIgnoreCase)) {
                serverProtocol = NetworkProtocolNamedPipes;
            }
            else {
                throw new NotSupportedException($"Server Protocol Not Supported: {serverProtocol}. Supported values are: {NetworkProtocolTcp} and {NetworkProtocolNamedPipes}");
            }

            // Unlike the other setters, this comparison is ordinal. Because the stored value is
            // already canonical, a difference in case still triggers a write.
            if (
                !settings.Has(NetworkProtocolKey) ||
                !serverProtocol.Equals(settings.ValueOf<string>(NetworkProtocolKey))) {
                settings.SetValueOf(NetworkProtocolKey, serverProtocol);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static int GetDatabaseServerPort(this ISettingAccessor settings, int defaultValue = 0) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ServerPortKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="serverPort">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseServerPort(this ISettingAccessor settings, int serverPort) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // The accepted range is the valid TCP port range, 1 to 65535. Zero and negative values
            // throw.
            if (serverPort < 1 || serverPort > 65535) {
                throw new ArgumentOutOfRangeException("serverPort");
            }

            // The stored value is read with a default of 0. Since 0 can never pass the range check
            // above, a missing key always results in a write.
            if (!settings.Has(ServerPortKey) ||
                !serverPort.Equals(settings.ValueOf(ServerPortKey, 0))) {
                settings.SetValueOf(ServerPortKey, serverPort);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static int GetDatabaseConnectTimeout(this ISettingAccessor settings, int defaultValue = 0) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ConnectTimeoutKey, defaultValue);
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static int GetDatabaseConnectRetryCount(this ISettingAccessor settings, int defaultValue = 0) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ConnectRetryCountKey, defaultValue);
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static int GetDatabaseConnectRetryInterval(this ISettingAccessor settings, int defaultValue = 0) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(ConnectRetryIntervalKey, defaultValue);
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static bool GetDatabaseIsTrustedConnection(this ISettingAccessor settings, bool defaultValue = false) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(IsTrustedConnectionKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="trustedConnection">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseIsTrustedConnection(this ISettingAccessor settings, bool trustedConnection) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (!settings.Has(IsTrustedConnectionKey) ||
                !trustedConnection.Equals(settings.ValueOf(IsTrustedConnectionKey, false))) {
                settings.SetValueOf(IsTrustedConnectionKey, trustedConnection);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabaseUserName(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(UserNameKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="userName">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseUserName(this ISettingAccessor settings, string userName) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            userName = (userName == null) ? null : userName.Trim();
            if (string.IsNullOrEmpty(userName)) {
                throw new ArgumentNullException("userName");
            }

            // string.Equals is the static form here, so it also copes with a stored null. A
            // username that differs only in case is not rewritten.
            if (!settings.Has(UserNameKey) ||
                !string.Equals(settings.ValueOf<string>(UserNameKey), userName, StringComparison.InvariantCultureIgnoreCase)) {
                settings.SetValueOf(UserNameKey, userName);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabasePassword(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // A missing key is read as an empty string. The CanDecryptString check then decides
            // whether the default is returned.
            string encryptedPassword = settings.ValueOf(PasswordKey, string.Empty);
            // If the stored value cannot be decrypted, the caller's default is returned instead of
            // throwing.
            if (!EncryptionService.CanDecryptString(encryptedPassword)) {
                return defaultValue;
            }

            return EncryptionService.DecryptString(encryptedPassword);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="password">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabasePassword(this ISettingAccessor settings, string password) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // Null is first mapped to empty so that both cases fail the same check below and throw
            // ArgumentNullException.
            if (null == password) {
                password = string.Empty;
            }

            if (string.IsNullOrEmpty(password)) {
                throw new ArgumentNullException("password");
            }

            // The current value is compared in decrypted form against the new plain text.
            // Re-encrypting happens only on a real change, case-sensitively.
            if (!settings.Has(PasswordKey) ||
                !password.Equals(settings.GetDatabasePassword(string.Empty))) {
                string encryptedPassword = EncryptionService.EncryptString(password);
                settings.SetValueOf(PasswordKey, encryptedPassword);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de gevraagde databaseinformatie op uit het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <param name="defaultValue">De standaardwaarde die geretourneerd
        /// wordt als de instelling niet aanwezig is.</param>
        /// <returns>De gevraagde databaseinformatie.</returns>
        public static string GetDatabaseName(this ISettingAccessor settings, string defaultValue = null) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            return
                settings.ValueOf(DatabaseNameKey, defaultValue);
        }

        /// <summary>
        /// Zet de databaseinformatie in het meegeleverde
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te schrijven
        /// <see cref="ISettingAccessor" />-object.</param>
        /// <param name="databaseName">De gewenste databaseinformatie om in te
        /// schrijven.</param>
        /// <returns><paramref name="settings" />. </returns>
        public static ISettingAccessor SetDatabaseName(this ISettingAccessor settings, string databaseName) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            databaseName = (databaseName == null) ? null : databaseName.Trim();
            if (string.IsNullOrEmpty(databaseName)) {
                throw new ArgumentNullException("databaseName");
            }

            if (!settings.Has(DatabaseNameKey) ||
                !databaseName.Equals(settings.ValueOf<string>(DatabaseNameKey), StringComparison.InvariantCultureIgnoreCase)) {
                settings.SetValueOf(DatabaseNameKey, databaseName);
            }

            return settings;
        }

        /// <summary>
        /// Haalt de databaseinformatie op uit de meegegeven instellingen.
        /// </summary>
        /// <param name="settings">De instellingen om uit te lezen.</param>
        /// <returns>De databaseinitialisatie data die in <paramref name="settings" /> staat
        /// weergegeven.</returns>
        public static DataBaseInfo GetDatabaseInfo(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // Every read here passes its own default, except user name, password and database
            // name. When those are absent they stay null.
            string serverType = settings.GetDatabaseServerType(ServerTypeSqlServer);
            string serverName = settings.GetDatabaseServerName(DefaultServerName);
            string networkProtocol = settings.GetDatabaseNetworkProtocol(DefaultNetworkProtocol);
            int serverPort = settings.GetDatabaseServerPort(DefaultServerPort);
            bool isTrusted = settings.GetDatabaseIsTrustedConnection(DefaultIsTrustedConnection);
            string gebruikersNaam = null;
            string wachtWoord = null;
            // Credentials are read only for a connection that is not trusted. For a trusted
            // connection they remain null.
            if (!isTrusted) {
                gebruikersNaam = settings.GetDatabaseUserName();
                wachtWoord = settings.GetDatabasePassword();
            }
            string dataBaseNaam = settings.GetDatabaseName();

            return
                new DataBaseInfo {
                    Type = serverType,
                    ServerNaam = serverName,
                    Port = serverPort,
                    Protocol = networkProtocol,
                    IsTrusted = isTrusted,
                    GebruikersNaam = gebruikersNaam,
                    Wachtwoord = wachtWoord,
                    DataBaseNaam = dataBaseNaam
                };
        }

        /// <summary>
        /// Schrijft de opgegeven databaseinformatiegegevens naar de
        /// <see cref="ISettingAccessor" />.
        /// </summary>
        /// <param name="settings">De <see cref="ISettingAccessor" /> waarbinnen met databasegegevens wordt gewerkt.</param>
        /// <param name="databaseInfo">Het object dat de gegevens bevat.</param>
        /// <returns>De <see cref="ISettingAccessor" />.</returns>
        public static ISettingAccessor SetDatabaseInfo(this ISettingAccessor settings, DataBaseInfo databaseInfo) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (databaseInfo == null) {
                throw new ArgumentNullException("databaseInfo");
            }

            settings.SetDatabaseServerType(databaseInfo.Type);
            settings.SetDatabaseServerName(databaseInfo.ServerNaam);
            settings.SetDatabaseNetworkProtocol(databaseInfo.Protocol);
            // The default port 1433, and any value of 0 or less, removes the key rather than
            // storing it. Readers that pass DefaultServerPort then get 1433 back. For example,
            // Port 1433 removes the key, while Port 1500 stores 1500.
            if (databaseInfo.Port > 0 &&
                databaseInfo.Port != DefaultServerPort) {
                settings.SetDatabaseServerPort(databaseInfo.Port);
            }
            else {
                settings.Remove(ServerPortKey);
            }

            // Trusted is written first and then read back, so the credential branch follows the
            // value actually stored. The read passes no default, so a missing key counts as false.
            settings.SetDatabaseIsTrustedConnection(databaseInfo.IsTrusted);
            if (!settings.GetDatabaseIsTrustedConnection()) {
                settings.SetDatabaseUserName(databaseInfo.GebruikersNaam);
                settings.SetDatabasePassword(databaseInfo.Wachtwoord);
            }
            else {
                // On a trusted connection, any old username and password are removed so they do
                // not linger in the settings.
                settings.RemoveDatabaseCredentials();
            }

            // The database name is written last. If it is null or empty, this throws after the
            // other values have already been written.
            settings.SetDatabaseName(databaseInfo.DataBaseNaam);

            return settings;
        }

        /// <summary>
        /// Verwijdert de database instellingen uit het <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het <see cref="ISettingAccessor" />-object om te verwijderen.</param>
        /// <returns><paramref name="settings" />.</returns>
        public static ISettingAccessor RemoveDatabaseInfo(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            // ConnectTimeout, ConnectRetryCount and ConnectRetryInterval have no setter here, but
            // they are cleared along with the rest.
            settings.Remove(ServerTypeKey);
            settings.Remove(ServerNameKey);
            settings.Remove(ServerPortKey);
            settings.Remove(NetworkProtocolKey);
            settings.Remove(IsTrustedConnectionKey);
            settings.Remove(UserNameKey);
            settings.Remove(PasswordKey);
            settings.Remove(DatabaseNameKey);
            settings.Remove(ConnectTimeoutKey);
            settings.Remove(ConnectRetryCountKey);
            settings.Remove(ConnectRetryIntervalKey);
            return settings;
        }

        /// <summary>
        /// Verwijdert de database login credentials uit het <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het <see cref="ISettingAccessor" />-object om te verwijderen.</param>
        /// <returns><paramref name="settings" />.</returns>
        public static ISettingAccessor RemoveDatabaseCredentials(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            settings.Remove(UserNameKey);
            settings.Remove(PasswordKey);
            return settings;
        }

        /// <summary>
        /// Genereert een SQL connectie string op basis van de gegeven
        /// instellingen.
        /// </summary>
        /// <returns>De connection string voor dit configuratie object.</returns>
        public static string GetSqlConnectionString(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            SqlConnectionStringBuilder connectionStringBuilder = new SqlConnectionStringBuilder();
            int serverPort = settings.GetDatabaseServerPort(DefaultServerPort);
            // The port is only added for TCP and only when it is not 1433. For example, server
            // "db" on port 1500 over TCP gives Data Source "db,1500". Named pipes never add a
            // port.
            if (settings.GetDatabaseNetworkProtocol(DefaultNetworkProtocol) == NetworkProtocolTcp &&
                serverPort > 0 && serverPort != DefaultServerPort) {
                // The server IP address and port number may be specified in the Data Source instead of using
                // the Network Library keyword.
                // => Data Source = <ipaddress>,<port number>
                // SQL Server uses 1433 as the default port. If this is the case, you can also just specify the host name.
                connectionStringBuilder.DataSource = string.Format("{0},{1}",
                    settings.GetDatabaseServerName(), settings.GetDatabaseServerPort());
            }
            else {
                connectionStringBuilder.DataSource = settings.GetDatabaseServerName();
            }

            connectionStringBuilder.IntegratedSecurity = settings.GetDatabaseIsTrustedConnection(DefaultIsTrustedConnection);
            // The user ID and password are filled in only when integrated security is off.
            if (!connectionStringBuilder.IntegratedSecurity) {
                connectionStringBuilder.UserID = settings.GetDatabaseUserName();
                connectionStringBuilder.Password = settings.GetDatabasePassword();
            }

            // When no database name is stored, DefaultDatabaseName is used here. GetDatabaseInfo,
            // and so the ODBC string, leaves it null instead.
            connectionStringBuilder.InitialCatalog = settings.GetDatabaseName(DefaultDatabaseName);
            connectionStringBuilder.ConnectTimeout = settings.GetDatabaseConnectTimeout(DefaultConnectTimeout);
            // The retry settings are added as raw keywords through Add. Their meaning then depends
            // on the SqlClient version that parses the string.
            connectionStringBuilder.Add("ConnectRetryCount", settings.GetDatabaseConnectRetryCount(DefaultConnectRetryCount));
            connectionStringBuilder.Add("ConnectRetryInterval", settings.GetDatabaseConnectRetryInterval(DefaultConnectRetryInterval));
            return connectionStringBuilder.ConnectionString;
        }

        /// <summary>
        /// Haalt de meest recente ODBC driver op die beschikbaar is.
        /// </summary>
        /// <returns>De recentste ODBC driver info, of <c>null</c> als geen ODBC driver is gevonden.
        /// </returns>
        public static OdbcDriverInfo GetOdbcDriver() {
            // The name list is materialized once with ToArray, because it is searched more than
            // once below.
            OdbcDriverProvider driverProvider = new OdbcDriverProvider();
            string[] odbcDriverNames = driverProvider.GetOdbcDriverNames().ToArray();

            // Bepaal of de recentste MSODBC driver aanwezig is.
            Regex msOdbcDriverPattern = new Regex(@"^ODBC Driver (?<version>\d+(?:\.\d+){0,3}) for SQL Server$");
            // Only names matching "ODBC Driver <n> for SQL Server" are considered. Those that
            // return no info are dropped, and the one with the highest Version wins.
            OdbcDriverInfo odbcDriverInfo =
                odbcDriverNames
                    .Where(driverName => msOdbcDriverPattern.IsMatch(driverName))
                    .Select(driverName => driverProvider.GetOdbcDriver(driverName))
                    .Where(driverInfo => driverInfo != null)
                    .OrderByDescending(driverInfo => driverInfo.Version)
                    .FirstOrDefault();
            if (odbcDriverInfo != null) {
                return odbcDriverInfo;
            }

            // Bepaal of de recentste SQLNCLI driver aanwezig is.
            msOdbcDriverPattern = new Regex(@"^SQL Server Native Client (?<version>\d+(?:\.\d+){0,3})$");
            odbcDriverInfo =
                odbcDriverNames
                    .Where(driverName => msOdbcDriverPattern.IsMatch(driverName))
                    .Select(driverName => driverProvider.GetOdbcDriver(driverName))
                    .Where(driverInfo => driverInfo != null)
                    .OrderByDescending(driverInfo => driverInfo.Version)
                    .FirstOrDefault();
            if (odbcDriverInfo != null) {
                return odbcDriverInfo;
            }

            // Indien niet aanwezig bepalen of de SQL Native Client driver aanwezig is.
            odbcDriverInfo = driverProvider.GetOdbcDriver("SQL Native Client");
            if (odbcDriverInfo != null) {
                return odbcDriverInfo;
            }

            // Indien nog steeds niet aanwezig bepalen of de SQLSRV32 driver aanwezig is.
            odbcDriverInfo = driverProvider.GetOdbcDriver("SQL Server");
            return odbcDriverInfo;
        }

        /// <summary>
        /// Genereert een ODBC connectie string op basis van de gegeven
        /// instellingen.
        /// </summary>
        /// <param name="settings">Het te gebruiken <see cref="ISettingAccessor" />-object.</param>
        /// <param name="driverProvider">De functie die verantwoordelijk is voor het verstrekken van ODBC driver informatie.</param>
        /// <returns>De connectie string voor dit configuratie object.</returns>
        public static string GetOdbcConnectionString(this ISettingAccessor settings, Func<OdbcDriverInfo> driverProvider) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            if (driverProvider == null) {
                throw new ArgumentNullException("driverProvider");
            }

            DataBaseInfo databaseInfo = settings.GetDatabaseInfo();
            // The provider's result is dereferenced without a null check. A null result, such as
            // GetOdbcDriver finding no driver, throws NullReferenceException below.
            OdbcDriverInfo odbcDriverInfo = driverProvider();

            OdbcConnectionStringBuilder connectionStringBuilder = new OdbcConnectionStringBuilder {
                Driver = odbcDriverInfo.Name,
            };
            int serverPort = settings.GetDatabaseServerPort(DefaultServerPort);
            // The rule for whether a port is added matches GetSqlConnectionString. The port
            // written comes from databaseInfo.Port, which is read with the same 1433 default.
            if (settings.GetDatabaseNetworkProtocol(DefaultNetworkProtocol) == NetworkProtocolTcp &&
                serverPort > 0 && serverPort != DefaultServerPort) {
                connectionStringBuilder.Add("Server", string.Format("{0},{1}", databaseInfo.ServerNaam, databaseInfo.Port));
            }
            else {
                connectionStringBuilder.Add("Server", databaseInfo.ServerNaam);
            }

            if (databaseInfo.IsTrusted) {
                connectionStringBuilder.Add("Trusted_Connection", "Yes");
            }
            else {
                connectionStringBuilder.Add("Uid", databaseInfo.GebruikersNaam);
                connectionStringBuilder.Add("Pwd", databaseInfo.Wachtwoord);
            }
            connectionStringBuilder.Add("DataBase", databaseInfo.DataBaseNaam);
            // For drivers with major version 18 or higher, encryption is made optional and the
            // server certificate is trusted explicitly.
            if (odbcDriverInfo.Version.Major >= 18) {
                connectionStringBuilder.Add("Encrypt", "optional");
                connectionStringBuilder.Add("TrustServerCertificate", "Yes");
            }

            connectionStringBuilder.Add("Connect Timeout", settings.GetDatabaseConnectTimeout(DefaultConnectTimeout));
            return connectionStringBuilder.ConnectionString;
        }

        /// <summary>
        /// Haalt de versie van de database op uit het meegegeven
        /// <see cref="ISettingAccessor" />-object.
        /// </summary>
        /// <param name="settings">Het te lezen <see cref="ISettingAccessor" />-object.</param>
        /// <returns>De versie van de database.</returns>
        public static int GetDatabaseVersion(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            string connectionString;
            try {
                // Any failure while building the connection string is reported as version 0
                // instead of an exception.
                connectionString = GetSqlConnectionString(settings);
            }
            catch {
                return 0;
            }

            using (SqlConnection connection = new SqlConnection()) {
                connection.ConnectionString = connectionString;
                try {
                    connection.Open();
                }
                catch {
                    return 0;
                }

                // Controleer dat aan de W-001 eis voldaan is
                if (!connection.HasTable("tblNAW")) {
                    return -2;
                }

                // Controleer dat aan de W-002 eis voldaan is
                if (!connection.HasTable("tblInstellingen")) {
                    return -1;
                }

                // Haal het huidige versienummer op
                using (SqlCommand retrieveDatabaseVersionCommand = new SqlCommand("SELECT [Waarde] FROM [tblInstellingen] WHERE [Naam] = 'Databaseversie';", connection)) {
                    int version;
                    // ExecuteScalar returns null when no row matches, and TryParse then fails,
                    // giving 0. A Waarde value that is not a string would throw
                    // InvalidCastException at the cast.
                    if (!int.TryParse(
                        (string)retrieveDatabaseVersionCommand.ExecuteScalar(),
                        out version)) {
                        return 0;
                    }

                    return version;
                }
            }
        }

        /// <summary>
        /// Bepaalt of er een tabel bestaat op de meegegeven database.
        /// </summary>
        /// <param name="connection">De te controleren database.</param>
        /// <param name="tableName">De naam van de tabel waarop gecontroleerd wordt.</param>
        /// <returns><c>True</c> als de opgegeven tabel bestaat op <paramref name="connection" />
        /// anders <c>False</c>.</returns>
        public static bool HasTable(this SqlConnection connection, string tableName) {
            if (connection == null) {
                throw new ArgumentNullException("connection");
            }

            if (string.IsNullOrEmpty(tableName)) {
                throw new ArgumentNullException("tableName");
            }

            using (SqlCommand command = new SqlCommand()) {
                command.Connection = connection;
                command.CommandText = "SELECT COUNT(*) FROM [sys].[tables] WHERE [name] = @TableName;";
                command.Parameters.AddWithValue("@TableName", tableName);
                // COUNT(*) is an int, so the cast to int holds. The result is true only for
                // exactly one match, and matching is by name alone, without a schema.
                return (int)command.ExecuteScalar() == 1;
            }
        }

        /// <summary>
        /// Controleert of er problemen met de database zijn, zo ja dan wordt er
        /// een exceptie geworpen. Deze controle wordt gemaakt aan de hand van
        /// gegeven <paramref name="settings" />.
        /// </summary>
        /// <param name="settings">De te controleren instellingen.</param>
        public static void ThrowIfDatabaseErrors(this ISettingAccessor settings) {
            if (settings == null) {
                throw new ArgumentNullException("settings");
            }

            string connectionString;
            try {
                connectionString = GetSqlConnectionString(settings);
            }
            catch (Exception ex) {
                // A failure to build the connection string and a failure to open it both end up as
                // the same connection exception, with the original attached as the inner
                // exception.
                throw new ConfigService.DataBaseConnectionException(ConnectionFailedMessage, ex);
            }

            using (SqlConnection connection = new SqlConnection()) {
                connection.ConnectionString = connectionString;
                try {
                    connection.Open();
                }
                catch (Exception ex) {
                    throw new ConfigService.DataBaseConnectionException(ConnectionFailedMessage, ex);
                }

                // Controleer dat aan de W-001 en W-002 eisen voldaan is
                if (!connection.HasTable("tblNAW") ||
                    !connection.HasTable("tblInstellingen")) {
                    // From this point on, problems are reported as DataBaseException instead of a
                    // connection exception. A missing table and a missing version both use the
                    // same text.
                    throw new ConfigService.DataBaseException("Invalid database or not up-to-date");
                }

                // Haal het huidige versienummer op
                using (SqlCommand retrieveDatabaseVersionCommand = new SqlCommand("SELECT [Waarde] FROM [tblInstellingen] WHERE [Naam] = 'Databaseversie';", connection)) {
                    // A missing row and an empty value both count as an outdated database. The
                    // content of the version is not checked here.
                    if (string.IsNullOrEmpty((string)retrieveDatabaseVersionCommand.ExecuteScalar())) {
                        throw new ConfigService.DataBaseException("Invalid database or not up-to-date");
                    }
                }
            }
        }
    }
}
