/*
 * Opens a SQL Server connection described by a DataBaseInfo, works out what kind of database it
 * finds, and returns the outcome in a Database object instead of throwing. GetDatabase creates the
 * Database first, so the constructor fixes its connection string. It then checks the schema and
 * fills DatabaseType and ErrorMessage, plus Exception when the try block fails. The same Database
 * object is used later for its own queries against Systeem, tblDocs, tblDocsPersoneel and
 * tblInstellingen, and each query opens a fresh connection from the stored ConnectionString.
 * CreateServernaamMetPort and SplitServernaam convert between a server name with an optional port
 * and the 'server, port' form used in that connection string.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BRANODEX.Configuration;
using System.Text;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Bevat helper routines bij het werken met de database.
    /// </summary>
    public class DatabaseHelper
    {
        /// <summary>
        /// Controleert of er connectie kan worden gemaakt met de database.
        /// </summary>
        /// <param name="databaseInfo">De informatie over de te openen databaseverbinding.</param>
        /// <param name="allowEmptyDatabase">Indicatie of een lege database mag worden gebruikt.</param>
        /// <returns>Het ConnectieResultaat waarbij in geval van een fout het veld Error wordt gevuld met een omschrijving over de fout.</returns>
        public static Database GetDatabase(DataBaseInfo databaseInfo, bool allowEmptyDatabase = false)
        {
            // Returns null rather than a Database when there is nothing to connect to, so callers
            // must handle null separately from a Database whose DatabaseType reports a failure.
            if (databaseInfo == null || string.IsNullOrEmpty(databaseInfo.DataBaseNaam))
                return null;

            // The Database is created before the try so that the catch block can still record the
            // failure on it; its ConnectionString is computed here, once.
            Database database = new Database(databaseInfo);
            SqlConnection databaseConnection = null;

            try
            {
                // The connection is disposed when the using block ends, including on the early
                // return in the empty-database branch and when an exception escapes to the catch.
                using (databaseConnection = new SqlConnection(database.ConnectionString))
                {
                    databaseConnection.Open();

                    // When an empty database is requested, the BRANODEX table checks below are
                    // skipped entirely; the database only has to contain no tables or views other
                    // than 'database_firewall_rules'.
                    if (allowEmptyDatabase)
                    {
                        SqlCommand command = new SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME <> 'database_firewall_rules'", databaseConnection);
                        var aantal = (int)command.ExecuteScalar();

                        command = new SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.VIEWS WHERE TABLE_NAME <> 'database_firewall_rules'", databaseConnection);
                        var aantalViews = (int)command.ExecuteScalar();

                        // Example: 3 tables and 0 views fail the check and mark the database
                        // NotPmDatabase, while 0 and 0 return the database with DatabaseType and
                        // ErrorMessage left as constructed.
                        if (aantal > 0 || aantalViews > 0)
                        {
                            var errorBuilder = new StringBuilder(8);
                            errorBuilder.AppendLine();
                            errorBuilder.Append(string.Format("Je hebt aangeven dat je een lege database wilt gebruiken. Echter er zijn {0} tabellen en {1} views aangetroffen. De geselecteerde database kan niet gebruikt worden om ingericht te worden als een nieuwe BRANODEX software database!", aantal, aantalViews));

                            // RaiseException on the shared ConfigService is switched off only
                            // while ServerNaam and DatabaseNaam are read, and is switched back on
                            // afterwards only if it was on before, so the caller's setting is
                            // unchanged. The names in the message come from ConfigService, not
                            // from the databaseInfo being tested.
                            bool raiseException = ConfigService.Current.RaiseException;
                            if (raiseException)
                                ConfigService.Current.RaiseException = false;

                            errorBuilder.AppendLine();
                            errorBuilder.AppendLine();
                            errorBuilder.AppendLine("Sql Server : " + ConfigService.Current.ServerNaam);
                            errorBuilder.Append("Database: " + ConfigService.Current.DatabaseNaam);

                            if (raiseException)
                                ConfigService.Current.RaiseException = true;

                            database.DatabaseType = DatabaseType.NotPmDatabase;
                            database.ErrorMessage = errorBuilder.ToString();
                        }
                        return database;
                    }

                    // The table tblNAW marks a BRANODEX-Record database; without it the database
                    // is rejected as NotPmDatabase.
                    SqlCommand commandOld = new SqlCommand("SELECT count(*) FROM sys.tables WHERE name = 'tblNAW'", databaseConnection);
                    // Only a count of exactly 1 is accepted; a count of 0 falls to the else
                    // branch, and so does the same table name in two schemas.
                    if ((int)commandOld.ExecuteScalar() == 1)
                    {
                        // Without tblInstellingen there is no version record, so the database is
                        // treated as Version8Database.
                        SqlCommand commandInstellingen = new SqlCommand("SELECT count(*) FROM sys.tables WHERE name = 'tblInstellingen'", databaseConnection);
                        if ((int)commandInstellingen.ExecuteScalar() == 1)
                        {
                            SqlCommand controle = new SqlCommand("SELECT Waarde FROM tblInstellingen WHERE Naam = 'Databaseversie'", databaseConnection);
                            var dbver = (string)controle.ExecuteScalar();

                            int dbv;
                            // TryParse leaves dbv at 0 when there is no Databaseversie row or its
                            // value is not a whole number. So no row, 'abc' or '0' gives
                            // Version8Database, while any positive value, such as 9, gives
                            // Version9Database.
                            int.TryParse(dbver, out dbv);
                            database.DatabaseType = dbv > 0 ? DatabaseType.Version9Database : DatabaseType.Version8Database;
                        }
                        else
                        {
                            database.DatabaseType = DatabaseType.Version8Database;
                        }
                    }
                    else
                    {
                        // Reached when tblNAW is absent; ErrorMessage is set together with
                        // NotPmDatabase so the caller gets the reason along with the type.
                        var errorBuilder = new StringBuilder(8);
                        errorBuilder.AppendLine("De database kan niet voor BRANODEX-Record gebruikt worden!");
                        errorBuilder.AppendLine();
                        errorBuilder.AppendLine("De database is geen BRANODEX-Record database.");

                        bool raiseException = ConfigService.Current.RaiseException;
                        if (raiseException)
                            ConfigService.Current.RaiseException = false;

                        errorBuilder.AppendLine();
                        errorBuilder.Append("Server: ");
                        errorBuilder.AppendLine(ConfigService.Current.ServerNaam);
                        errorBuilder.Append("Database: ");
                        errorBuilder.AppendLine(ConfigService.Current.DatabaseNaam);

                        if (raiseException)
                            ConfigService.Current.RaiseException = true;

                        database.DatabaseType = DatabaseType.NotPmDatabase;
                        database.ErrorMessage = errorBuilder.ToString();
                    }
                }
            }
            catch (Exception ex) // Geen connectie met de database
            {
                // The catch receives any exception from the try block, not only one from Open, and
                // reports it as NoConnection with the original exception kept in Exception.
                var errorBuilder = new StringBuilder(12);
                errorBuilder.AppendLine("Het is niet gelukt een verbinding te maken met de database.");
                errorBuilder.AppendLine();
                errorBuilder.AppendLine("Controleer als eerste of de databaseconnectie instellingen correct zijn ingevoerd.");
                errorBuilder.AppendLine();
                errorBuilder.AppendLine("Indien dit het geval is bestaat de kans dat het probleem wordt veroorzaakt doordat uw SQL Server configuratieinstellingen op het gebruik van 'dynamic ports' is ingesteld zonder dat de systeem-service SQL Browser actief is. U kunt dit op 2 manieren oplossen:");
                errorBuilder.AppendLine("- SQL Server configuratieinstelling 'dynamic ports' uitzetten");
                errorBuilder.AppendLine("- Systeem-service SQL Browser aanzetten");
                errorBuilder.AppendLine();
                errorBuilder.Append("Server: ");

                bool raiseException = ConfigService.Current.RaiseException;
                if (raiseException)
                    ConfigService.Current.RaiseException = false;

                errorBuilder.AppendLine(ConfigService.Current.ServerNaam);
                errorBuilder.Append("Database: ");
                errorBuilder.AppendLine(ConfigService.Current.DatabaseNaam);

                if (raiseException)
                    ConfigService.Current.RaiseException = true;

                database.DatabaseType = DatabaseType.NoConnection;
                database.ErrorMessage = errorBuilder.ToString();
                database.Exception = ex;
            }
            return database;
        }

        /// <summary>
        /// Result of GetDatabase and the handle for later queries; DatabaseInfo and
        /// ConnectionString are fixed at construction, while GetDatabase fills in DatabaseType,
        /// ErrorMessage and Exception.
        /// </summary>
        public class Database
        {
            public Database(DataBaseInfo databaseInfo)
            {
                DatabaseInfo = databaseInfo;
                // ConnectionString is null when databaseInfo is null, and each query method below
                // checks for that and returns its empty result instead of connecting.
                ConnectionString = CreateConnectionString(DatabaseInfo);
            }

            public DataBaseInfo DatabaseInfo { get; }

            public string ConnectionString { get; }

            public DatabaseType DatabaseType { get; set; }

            public string ErrorMessage { get; set; }

            public Exception Exception { get; set; }

            /// <summary>
            /// Reads DirDos from Systeem through ExecuteScalar, which gives the first column of the
            /// first row. A DBNull value becomes an empty string through ToString and fails the
            /// whitespace check, and any exception, including one from a missing row, is swallowed.
            /// The result is therefore either a non-blank path or null.
            /// </summary>
            public string GetDigitaalDossierPath()
            {
                if (string.IsNullOrEmpty(ConnectionString))
                    return null;

                try
                {
                    using (SqlConnection databaseConnection = new SqlConnection(ConnectionString))
                    {
                        databaseConnection.Open();

                        SqlCommand controle = new SqlCommand("SELECT DirDos FROM Systeem", databaseConnection);

                        var value = controle.ExecuteScalar().ToString();
                        if (!string.IsNullOrWhiteSpace(value))
                            return value;
                    }
                }
                catch
                {
                    // ignored
                }

                return null;
            }

            /// <summary>
            /// Unlike the path getters this has no try/catch, so connection or query errors reach
            /// the caller; the result is true only when tblDocs has at least one row.
            /// </summary>
            public bool HasDigitaalDossierDocuments()
            {
                if (string.IsNullOrEmpty(ConnectionString))
                    return false;

                using (SqlConnection databaseConnection = new SqlConnection(ConnectionString))
                {
                    databaseConnection.Open();

                    var controle = new SqlCommand("SELECT count(*) FROM tblDocs", databaseConnection);
                    var aantal = (int) controle.ExecuteScalar();
                    return aantal > 0;
                }
            }

            /// <summary>
            /// Follows the same pattern as GetDigitaalDossierPath, reading PersDos instead of
            /// DirDos.
            /// </summary>
            public string GetPersoneelsdossierPath()
            {
                if (string.IsNullOrEmpty(ConnectionString))
                    return null;

                try
                {
                    using (SqlConnection databaseConnection = new SqlConnection(ConnectionString))
                    {
                        databaseConnection.Open();

                        SqlCommand controle = new SqlCommand("SELECT PersDos FROM Systeem", databaseConnection);

                        var value = controle.ExecuteScalar().ToString();
                        if (!string.IsNullOrWhiteSpace(value))
                            return value;
                    }
                }
                catch
                {
                    // ignored
                }

                return null;
            }

            /// <summary>
            /// Same as HasDigitaalDossierDocuments but counts tblDocsPersoneel, and errors are not
            /// caught here either.
            /// </summary>
            public bool HasPersoneelsdossierDocuments()
            {
                if (string.IsNullOrEmpty(ConnectionString))
                    return false;

                using (SqlConnection databaseConnection = new SqlConnection(ConnectionString))
                {
                    databaseConnection.Open();

                    var controle = new SqlCommand("SELECT count(*) FROM tblDocsPersoneel", databaseConnection);
                    var aantal = (int) controle.ExecuteScalar();
                    return aantal > 0;
                }
            }

            /// <summary>
            /// Sla een server-instellingenpad op de server op.
            /// </summary>
            public void UpdateServerPath(string serverPath)
            {
                if (string.IsNullOrEmpty(ConnectionString))
                    return;

                // Writes only for Version9Database, the only type GetDatabase sets after finding
                // tblInstellingen with a positive Databaseversie; for any other type the call does
                // nothing and reports nothing.
                if (DatabaseType != DatabaseType.Version9Database)
                    return;

                // A single batch updates the ServerInstellingenPad row when it exists and inserts
                // it otherwise, so calling this twice overwrites the stored value rather than
                // adding a second row.
                const string ServerDataQuery = @"
IF EXISTS (SELECT * FROM tblInstellingen WHERE Naam = @Naam)
    UPDATE tblInstellingen 
    SET 
        Waarde = @Waarde, 
        DatumWijziging = @DatumWijziging,
        RedenWijziging = @RedenWijziging 
    WHERE Naam = @Naam
ELSE
    INSERT INTO tblInstellingen (Naam, Waarde, DatumWijziging, RedenWijziging) 
    VALUES (@Naam, @Waarde, @DatumWijziging, @RedenWijziging)";

                using (SqlConnection databaseConnection = new SqlConnection(ConnectionString))
                {
                    databaseConnection.Open();
                    SqlCommand command = databaseConnection.CreateCommand();
                    command.CommandType = CommandType.Text;
                    command.CommandText = ServerDataQuery;

                    SqlParameter parameter = new SqlParameter("@Naam", SqlDbType.VarChar, 256);
                    parameter.Value = "ServerInstellingenPad";
                    command.Parameters.Add(parameter);

                    parameter = new SqlParameter("@Waarde", SqlDbType.VarChar, 1028);
                    parameter.Value =serverPath;
                    command.Parameters.Add(parameter);

                    // DatumWijziging takes the local time of this machine, not the server's clock.
                    parameter = new SqlParameter("@DatumWijziging", SqlDbType.DateTime);
                    parameter.Value = DateTime.Now;
                    command.Parameters.Add(parameter);

                    // A size of -1 maps the parameter to varchar(max).
                    parameter = new SqlParameter("@RedenWijziging", SqlDbType.VarChar, -1);
                    parameter.Value = "Door configuratiescherm";
                    command.Parameters.Add(parameter);

                    // Errors from opening the connection or running the statement are not caught
                    // and reach the caller.
                    command.ExecuteNonQuery();
                }
            }

            private static string CreateConnectionString(DataBaseInfo dataBaseInfo)
            {
                // {0} and {1} take the server, with any port, and the database name. {2} and {3}
                // appear only with SQL authentication, and otherwise string.Format ignores the
                // user and password arguments.
                string connectionString = "server={0};database={1};MultipleActiveResultSets=True;";

                if (dataBaseInfo == null)
                {
                    return null;
                }

                if (!dataBaseInfo.IsTrusted)
                    connectionString += "Uid={2};Pwd={3};";
                else
                    connectionString += "Trusted_Connection=Yes;";

                // Example: server 'srv' with a non-default Port p, database 'Pm' and IsTrusted
                // true give 'server=srv,
                // p;database=Pm;MultipleActiveResultSets=True;Trusted_Connection=Yes;'.
                return string.Format(connectionString,
                    CreateServernaamMetPort(dataBaseInfo.ServerNaam, dataBaseInfo.Port),
                    dataBaseInfo.DataBaseNaam,
                    dataBaseInfo.GebruikersNaam,
                    dataBaseInfo.Wachtwoord);
            }
        }

        #region Servernaam met port methoden

        /// <summary>
        /// Maak een servernaam met port ervan naar een connectionstring-notatie.
        /// </summary>
        public static string CreateServernaamMetPort(string server, int? port)
        {
            // A blank server name gives null, which string.Format in CreateConnectionString turns
            // into an empty server part.
            if (string.IsNullOrWhiteSpace(server))
            {
                return null;
            }

            // A port written after a comma in the server string replaces the port argument.
            // Example: ('srv,1500', 2000) splits into 'srv' and 1500 and ignores 2000, while
            // ('srv,x', 2000) gives port null and so returns only 'srv'.
            if (server.IndexOf(',') != -1)
            {
                DatabaseHelper.SplitServernaam(server, out server, out port);
            }

            // Null, zero and the default port are left out so that the name stands alone. Any
            // other port is appended as 'server, port' with a space after the comma, which
            // SplitServernaam trims away when reading it back.
            if (port == null || port == 0 || port == DatabaseExtensions.DefaultServerPort)
            {
                return server;
            }
            else
            {
                return $"{server}, {port}";
            }
        }

        /// <summary>
        /// Split uit een connectionstring-notatie servernaam en port
        /// </summary>
        public static void SplitServernaam(string server, out string naam, out int? port)
        {
            // Both outputs start as null so that every early return leaves a defined result.
            naam = null; 
            port = null;

            if (string.IsNullOrWhiteSpace(server))
            {
                return;
            }

            server = server.Trim();

            // Because of LastIndexOf, only the text after the final comma is taken as the port;
            // 'a,b,1500' gives name 'a,b' and port 1500.
            int splitIndex = server.LastIndexOf(',');
            if (splitIndex == -1)
            {
                naam = server;
                return;
            }

            naam = server.Substring(0, splitIndex).Trim();

            string portRaw = server.Substring(splitIndex + 1).Trim();
            // The port is kept only when the trimmed text is all digits. 'srv,' and 'srv,abc' keep
            // the name with port null, and a sign as in '-1' also fails the check. A digit string
            // too large for int makes int.Parse throw OverflowException.
            if (portRaw.Length == 0 || portRaw.Any(c => char.IsDigit(c) == false))
                return;

            port = int.Parse(portRaw);
            // 0 and the default port become null, matching how CreateServernaamMetPort leaves them
            // out.
            if (port == 0 || port == DatabaseExtensions.DefaultServerPort)
                port = null;
        }

        #endregion
    }
}
