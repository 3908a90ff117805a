using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;


namespace BRANODEX
{
    public class DataBase
    {
        #region Definitions
        private string iConnectionString = "";
        private string iProvider = "";
        private string iPersistSecurityInfo = "";
        private string iUserID = "";
        private string iPassword = "";
        private string iDataSource = "";
        private string iInitialCatalog = "";
        private string iIntegratedSecurity = "";
        private string iDriver = "";
        private string iFilePath = "";


        private string iDataBase = "";
        private string iServer = "";
        private string iDSN = "";
        private string iPort = "";

        private DataRow dataRecord;

        //Errors
        private int iErrorCount;
        private int errorLine = 1;
        private ArrayList errorNumbers = new ArrayList();
        private ArrayList errorTexts = new ArrayList();
        private ArrayList errorMessages = new ArrayList();
        private string iStatement = "";
        private string iParametersInError = "";
        private string iServerVersion = "";
        private string RDBMS = "";

        Miscelaneous msc = new Miscelaneous();
        /// <summary>
        /// Create a database object passing the connection string to use
        /// </summary>
        public DataBase(string name)
        {
            SetConnection(false, name);
        }
        /// <summary>
        /// Create a database object passing the connection string to use
        /// </summary>
        public DataBase(string name, bool wait)
        {
            waitForTimeout = wait;
            SetConnection(false, name);
        }

        /// <summary>
        /// Create a database object, optionally asking the user to select the database
        /// </summary>
        public DataBase(bool ask, string name)
        {
            SetConnection(ask, name);
        }
        /// <summary>
        /// Returns the amount of errors happened during last action
        /// </summary>
        public int ErrorCount { get { return iErrorCount; } }
        /// <summary>
        /// Returns the complete connection string read from ini file and passed by methods
        /// </summary>
        public string ConnectionString { get { return iConnectionString; } }
        /// <summary>
        /// Returns the provider value read from ini file and passed by methods
        /// </summary>
        public string Provider { get { return iProvider; } }
        /// <summary>
        /// Returns the Persist Security Info value read from ini file and passed by methods
        /// </summary>
        public string PersistSecurityInfo { get { return iPersistSecurityInfo; } }
        /// <summary>
        /// Returns the UserID value read from ini file and passed by methods
        /// </summary>
        public string UserID { get { return iUserID; } }
        /// <summary>
        /// Returns the Data Source value read from ini file and passed by methods
        /// </summary>
        public string DataSource { get { return iDataSource; } }
        /// <summary>
        /// Returns the Data Base value read from ini file and passed by methods
        /// </summary>
        public string InitialCatalog { get { return iInitialCatalog; } }
        /// <summary>
        /// Returns the Security type value read from ini file and passed by methods
        /// </summary>
        public string IntegratedSecurity { get { return iIntegratedSecurity; } }
        /// <summary>
        /// Returns the connection Password value read from ini file and passed by methods
        /// </summary>
        public string Password { get { return iPassword; } }
        /// <summary>
        /// Returns the Driver value read from ini file and passed by methods
        /// </summary>
        public string Driver { get { return iDriver; } }
        /// <summary>
        /// Returns the File Path value read from ini file and passed by methods
        /// </summary>
        public string DataFile { get { return iFilePath; } }
        /// <summary>
        /// Returns the Data Base value read from ini file and passed by methods
        /// </summary>
        public string Database { get { return iDataBase; } }
        /// <summary>
        /// Returns the Server value read from ini file and passed by methods
        /// </summary>
        public string Server { get { return iServer; } }
        /// <summary>
        /// Returns the DSN IF value read from ini file and passed by methods
        /// </summary>
        public string DSN { get { return iDSN; } }
        /// <summary>
        /// Returns the TCP Port value read from ini file and passed by methods
        /// </summary>
        public string Port { get { return iPort; } }
        /// <summary>
        /// Returns the Server version number value
        /// </summary>
        public string ServerVersion { get { return iServerVersion; } }
        /// <summary>
        /// Returns the last statement the database was asked to perform
        /// </summary>
        public string Statement { get { return iStatement; } }
        /// <summary>
        /// Returns the parameter values of the last statement that failed
        /// </summary>
        public string ParametersInError { get { return iParametersInError; } }
        private OdbcConnection cn;

        private bool isConnected;
        private int intColumnLength;
        private bool waitForTimeout;
        private bool bInstantiated;
        private string strCurrentTable = "";
        private string strColumnType = "";
        private byte columnScale;
        private Hashtable htColumnTypes = new Hashtable();
        private Hashtable htColumnSizes = new Hashtable();
        private DataTable dtColumns = new DataTable();
        private BRANODEX.SqlServerInfo[] SI;

        public delegate void progressFunc(int myInt, int maxVal);
        #endregion // Definitions

        #region Connections
        /// <summary>
        /// Prepare the (Odbc) database connection with the stored connection string when not connected yet.
        /// </summary>
        public bool OpenConnection()
        {
            // Reports success when a connection string was already accepted; this does not mean a
            // server connection is open, because every query method opens and closes the
            // connection itself.
            if (isConnected)
            {
                return true;
            }
            // An empty or blank stored string cannot be parsed into a connection, so the method
            // fails without recording an error.
            if(iConnectionString.Trim() == "")
            {
                return false;
            }
            return SetConnection(false, iConnectionString);
        }
        /// <summary>
        /// Close the connection to the database
        /// </summary>
        public void CloseConnection()
        {
            if (isConnected)
            {
                // The disposed connection is not reused. The next successful SetConnection creates
                // a new OdbcConnection before the connection is used again.
                cn.Dispose();
                isConnected = false;
            }
        }
        /// <summary>
        /// Returns the connection string in use
        /// </summary>
        public override string ToString()
        {
            return iConnectionString;
        }
        /// <summary>
        /// Create the (Odbc) database connection for all queries after connection string is read and loaded.
        /// The user is prompted to select the database to connect to
        /// </summary>
        public bool SetConnection()
        {
            return SetConnection(true, "");
        }
        /// <summary>
        /// Create the (Odbc) database connection for all queries using the connection string passed.
        /// </summary>
        /// <param name="connection">The connection string to use</param> 
        public bool SetConnection(string connection)
        {
            return SetConnection(false, connection);
        }
        /// <summary>
        /// Create the (Odbc) database connection for all queries after connection string is read and loaded.
        /// </summary>
        /// <param name="ask">True or False, determines if the database selection dialog is presented to user or silently connected when False is passed</param> 
        /// <param name="name">The connection string to use when not asking</param>
        private bool SetConnection(bool ask, string name)
        {
            ClearErrors();

            // While the object is connected, a new string passed without asking is ignored. The
            // existing connection and its parsed parts stay in place, and this returns true.
            if (!ask && isConnected)
            {
                return isConnected;
            }

            isConnected = false;
            if (!ask)
            {
                iConnectionString = name;
                if (iConnectionString == "")
                {
                    ask = false;
                }
            }
            if (ask)
            {
                SelectDatabaseOLD d = new SelectDatabaseOLD();
                d.ShowDialog();
                iConnectionString = d.ConnectionString;
            }
            // Each "key=value" pair separated by ';' is split on '='. Keys are matched in lower
            // case, and only the text before any second '=' is kept as the value. Empty segments,
            // such as the one after a trailing ';', and unknown keys fall to the default branch.
            // Every stored value is lower-cased.
            if (!string.IsNullOrWhiteSpace(iConnectionString))
            {
                string[] subs;
                foreach (string parm in iConnectionString.Split(';'))
                {
                    subs = parm.Split('=');
                    switch (subs[0].ToLower())
                    {
                        case "provider":
                            {
                                iProvider = subs[1].ToLower();
                                break;
                            }
                        case "persist security info":
                            {
                                iPersistSecurityInfo = subs[1].ToLower();
                                break;
                            }
                        case "user":
                        case "user id":
                        case "uid":
                            {
                                iUserID = subs[1].ToLower();
                                break;
                            }
                        case "server":
                        case "data source":
                            {
                                // One value fills three properties, so DataSource, Server and
                                // DataFile always read the same for a given string.
                                iDataSource = subs[1].ToLower();
                                iServer = subs[1].ToLower();
                                iFilePath = subs[1].ToLower();
                                break;
                            }
                        case "database":
                        case "initial catalog":
                            {
                                // Both spellings of the catalog key set InitialCatalog and
                                // Database together.
                                iInitialCatalog = subs[1].ToLower();
                                iDataBase = subs[1].ToLower();
                                break;
                            }
                        case "trusted_connection":
                        case "integrated security":
                            {
                                iIntegratedSecurity = subs[1].ToLower();
                                break;
                            }
                        case "pwd":
                        case "password":
                            {
                                iPassword = subs[1].ToLower();
                                break;
                            }
                        case "dsn":
                            {
                                iDSN = subs[1].ToLower();
                                break;
                            }
                        case "driver":
                            {
                                iDriver = subs[1].ToLower();
                                break;
                            }
                        case "port":
                            {
                                iPort = subs[1].ToLower();
                                break;
                            }
                        default:
                            {
                                break;
                            }
                    }

                }
                // A new OdbcConnection is created for every non-empty string, so a connection
                // disposed by CloseConnection is replaced here.
                cn = new OdbcConnection();
            }
            // Intenta crear una nueva conexin y volcar el error en la tabla:
            try
            {
                if (string.IsNullOrWhiteSpace(iConnectionString))
                {
                    isConnected = false;
                }
                else
                {
                    // Assigning the string makes the ODBC layer check its syntax. Malformed text
                    // throws here, and the catch blocks below clear the stored string. Setting
                    // isConnected at this point means only that the string was accepted; no server
                    // has been contacted yet.
                    cn.ConnectionString = iConnectionString;
                    isConnected = true;
                }
            }
            catch (OdbcException e) { SetErrors(e); iConnectionString = ""; isConnected = false; }
            catch (ArgumentException e) { SetErrors(e); iConnectionString = ""; isConnected = false; }
            catch (Exception e) { SetErrors(e); iConnectionString = ""; isConnected = false; }

            // Intenta abrir la conexin, y despus cerrarla:
            if (isConnected)
            {
                try
                {
                    bool swTargetExists=false;
                    bInstantiated = true;
                    if (!bInstantiated)
                    {
                        if (SI == null)
                        {
                            SI = SqlServerInfo.Seek();
                        }
                        foreach (SqlServerInfo si in SI)
                        {
                            string srvrname = si.ServerName.ToLower();
                            if (si.InstanceName != "MSSQLSERVER")
                            {
                                srvrname = srvrname + @"\" + si.InstanceName;
                            }
                            if (srvrname.ToLower() == iServer.ToLower())
                            {
                                bool catalogOK = false;
                                foreach (string catalog in si.Catalogs)
                                {
                                    if (catalog.ToLower() == iDataBase)
                                    {
                                        catalogOK = true;
                                        break;
                                    }
                                }
                                if (catalogOK)
                                {
                                    swTargetExists = true;
                                    break;
                                }
                            }
                        }
                    }
                    else
                    {
                        swTargetExists = true;
                    }
                    // Without waitForTimeout, a target that was not found stops the method before
                    // any attempt to open the connection. With waitForTimeout set, the open below
                    // runs anyway.
                    if (!waitForTimeout && !swTargetExists)
                    {
                        SystemErrors("Make database connection", iConnectionString, "No database found at specified adres with specified name.");
                        iConnectionString = "";
                        isConnected = false;
                        return isConnected;
                    }
                    // The connection timeout is seven seconds, so an unreachable server fails
                    // within that time instead of using the driver default.
                    cn.ConnectionTimeout = 7;
                    cn.Open();
                    // The connection is opened once to read the server version and the driver
                    // name. It is then closed below; later calls reopen it as needed.
                    iServerVersion = cn.ServerVersion;
                    // Names are quoted for SQL Server by default. A driver whose name contains
                    // "myodbc" switches Convert2RDBMS to MySQL backtick quoting.
                    RDBMS = "sqlserver";
                    if (cn.Driver.ToLower().IndexOf("myodbc") > -1)
                    {
                        RDBMS = "mysql";
                    }
                }
                catch (OdbcException e) { SetErrors(e); iConnectionString = ""; isConnected = false; }
                catch (Exception e) { SetErrors(e); }
                //Cierra la conexin:
                try { cn.Close(); }
                catch (OdbcException e) { SetErrors(e); }

            }
            return isConnected;
        }
        #endregion // Connections

        #region Schema
        /// <summary>
        /// Check if a named table exists in the database (dbo schema)
        /// </summary>
        public bool TableExists(string Table)
        {

            // The last table name that passed the check is cached in lower case. A repeated check
            // for the same name, in any letter case, returns true without querying the server.
            if (strCurrentTable == Table.ToLower())
            { return true; }
            // The cache is cleared before the lookup, so a failed or negative check never leaves a
            // stale name that would pass later.
            strCurrentTable = "";
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            try
            {
                cn.Open();
                // The restriction array is catalog, schema, table name. Any schema matches here,
                // despite the summary's mention of dbo.
                DataTable dt = cn.GetSchema("Tables", new[] { null, null, Table });
                cn.Close();
                if (dt.Rows.Count == 0)
                {
                    return false;
                }
            }
            catch (Exception e)
            {
                SetErrors(e);
                return false;
            }
            strCurrentTable = Table.ToLower();
            return true;
        }
        /// <summary>
        /// Check if a named view exists in the database
        /// </summary>
        public bool ViewExists(string View)
        {

            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            try
            {
                cn.Open();
                // Unlike TableExists, this keeps no cache and queries the schema on every call.
                DataTable dt = cn.GetSchema("Views", new[] { null, null, View });
                cn.Close();
                if (dt.Rows.Count == 0)
                {
                    return false;
                }
            }
            catch (Exception e)
            {
                SetErrors(e);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Prepare the internal hashtable of column name vs. column type,
        /// to make ColumnExists method lightning fast (it doesn't run the whole 'SchemaRowInfo' resultset, but only one specific row of it)
        /// </summary>
        public void PrepareTables(params string[] tabellen)
        {
            // A separate connection is opened and disposed here, so the shared connection cn is
            // not affected.
            OdbcConnection cnn = new OdbcConnection(iConnectionString);
            cnn.Open();
            // Only columns in the dbo schema are requested. The TABLE_SCHEM test below repeats
            // this for drivers that ignore the restriction.
            DataTable dt = cnn.GetSchema("columns", new string[] { null, "dbo", null, null });
            cnn.Close();
            cnn.Dispose();
            // Both caches are emptied first, so a second call replaces the earlier contents.
            // Without this, Add would throw on keys that are already present.
            htColumnTypes.Clear();
            htColumnSizes.Clear();
            string strColumnName = "";
            foreach (DataRow dr in dt.Rows)
            {
                // An empty table list loads every dbo column. Otherwise table names are compared
                // case-insensitively against the list.
                if (tabellen.Length > 0)
                {
                    bool tableExists = false;
                    foreach (string tbl in tabellen)
                    {
                        if (((string)dr["TABLE_NAME"]).ToUpper() == tbl.ToUpper())
                        {
                            tableExists = true;
                            break;
                        }
                    }
                    if (!tableExists)
                    {
                        continue;
                    }
                }
                if (((string)dr["TABLE_SCHEM"]).ToUpper() != "DBO")
                {
                    continue;
                }
                // The key has the form "TABLE.COLUMN", using the case reported by the schema.
                // ColumnExists looks keys up with the case the caller passes, so "Orders.Id" and
                // "orders.id" are different keys.
                strColumnName = (string)dr["TABLE_NAME"] + "." + (string)dr["COLUMN_NAME"];
                strColumnType = (string)dr["TYPE_NAME"];
                // Hashtable.Add throws when the same table.column appears twice in the schema
                // rows.
                htColumnTypes.Add(strColumnName, strColumnType);
                intColumnLength = 0;
                // The size is taken from the first of COLUMN_SIZE, LENGTH and
                // CHARACTER_MAXIMUM_LENGTH that gives a non-zero number. A missing column or a
                // DBNull value is swallowed and leaves 0. For example, COLUMN_SIZE = DBNull and
                // LENGTH = 50 give 50.
                try { intColumnLength = Convert.ToInt32(dr["COLUMN_SIZE"]); } catch { }
                if (intColumnLength == 0)
                {
                    try { intColumnLength = Convert.ToInt32(dr["LENGTH"]); } catch { }
                }
                if (intColumnLength == 0)
                {
                    try { intColumnLength = Convert.ToInt32(dr["CHARACTER_MAXIMUM_LENGTH"]); } catch { }
                }
                htColumnSizes.Add(strColumnName, intColumnLength);
            }
        }
        /// <summary>
        /// Check if a specific column exists in a specific table
        /// </summary>
        public bool ColumnExists(string Table, string Column)
        {
            bool returnvalue = false;
            string strColumnName = Table + "." + Column;
            // A cache hit sets the current type and length from the cache. It does not refresh
            // columnScale, which keeps the value from the last schema query.
            if (htColumnTypes.ContainsKey(strColumnName))
            {
                strColumnType = (string)htColumnTypes[strColumnName];
                intColumnLength = (int)htColumnSizes[strColumnName];
                return true;
            }
            // On a cache miss, the schema is queried on a fresh connection for this one column.
            OdbcConnection cnn = new OdbcConnection(iConnectionString);
            cnn.Open();
            // Brackets are trimmed because the schema restriction needs the bare column name, so
            // "[Qty]" and "Qty" find the same column.
            DataTable dt = cnn.GetSchema("Columns", new[] { null, null, Table, Column.Trim('[', ']') });
            cnn.Close();
            cnn.Dispose();
            // Only exactly one matching row counts as found. Zero rows, or several rows from
            // tables with the same name in other schemas, return false and cache nothing.
            if (dt.Rows.Count == 1)
            {
                DataRow dr = dt.Rows[0];
                strColumnType = dr.ValueOf<string>("TYPE_NAME", null);
                // This is reached only when the key is absent, so Add cannot collide with an
                // existing entry.
                htColumnTypes.Add(strColumnName, strColumnType);
                intColumnLength = 0;
                try
                {
                    // The same fallback order as in PrepareTables applies, but each column is
                    // checked with HasColumn first. This avoids exceptions with drivers that
                    // report fewer schema columns.
                    if (dt.HasColumn("COLUMN_SIZE"))
                    {
                        intColumnLength = dr.ValueOf<int>("COLUMN_SIZE", 0);
                    }
                }
                catch { }
                if (intColumnLength == 0)
                {
                    try
                    {
                        if (dt.HasColumn("LENGTH"))
                        {
                            intColumnLength = dr.ValueOf<int>("LENGTH", 0);
                        }
                    }
                    catch { }
                }
                if (intColumnLength == 0)
                {
                    try
                    {
                        if (dt.HasColumn("CHARACTER_MAXIMUM_LENGTH"))
                        {
                            intColumnLength = dr.ValueOf<int>("CHARACTER_MAXIMUM_LENGTH", 0);
                        }
                    }
                    catch { }
                }
                columnScale = 0;
                try
                {
                    if (dt.HasColumn("DECIMAL_DIGITS"))
                    {
                        columnScale = dr.ValueOf<byte>("DECIMAL_DIGITS", 0);
                    }
                }
                catch { }
                htColumnSizes.Add(strColumnName, intColumnLength);
                returnvalue = true;
            }
            return returnvalue;
        }
        /// <summary>
        /// Check the data type of a specific column in a specific table
        /// </summary>
        public string GetColumnDataType(string Table, string Column)
        {
            //First check if it is a real column in the table:
            strColumnType = "";
            // On a miss, the text "Column does not exist" is returned in place of a type name.
            // GetDbType cannot parse it, so the column's parameters fall back to NVarChar.
            if (!ColumnExists(Table, Column))
            {
                return "Column does not exist";
            }
            return strColumnType;

        }
        #endregion // Schema

        #region SelectStatements
        //Single results: Query of one value
        /// <summary>
        /// Perform a query for a single value, passing the name of the data table, the name the data column and a criteria
        /// </summary>
        /// <returns>The first value returned</returns>
        public object GetValue(string fld, string tbl)
        {
            return GetValue(fld, tbl, "");
        }
        public object GetValue(string fld, string tbl, object val)
        {
            return GetValue(fld, tbl, "", val);
        }
        public object GetValue(string fld, string tbl, string cnd, object val)
        {
            // Both null (no row) and DBNull (a NULL value) are replaced by the caller's default.
            object returnValue = GetValue(fld, tbl, cnd);
            if (returnValue == null || returnValue == DBNull.Value)
            {
                return val;
            }
            else
            {
                return returnValue;
            }
        }
        /// <summary>
        /// Perform a query for a single value, passing the name of the data table, the name the data column and a criteria
        /// </summary>
        /// <returns>The first value returned</returns>
        public object GetValue(string fld, string tbl, string cnd)
        {
            string query = "";
            // An expression that starts with MAX(, MIN( or COUNT( goes into the query unquoted.
            // The test is case-sensitive, so "max(x)" would be bracketed as if it were a column
            // name.
            if (fld.Trim().IndexOf("MAX(") == 0 || fld.Trim().IndexOf("MIN(") == 0 || fld.Trim().IndexOf("COUNT(") == 0)
            {
                query = "SELECT " + fld + " FROM " + tbl;
            }
            else
            {
                // Brackets are stripped and then added again, so "Name" and "[Name]" both become
                // "[Name]".
                query = "SELECT " + "[" + fld.Trim().TrimStart('[').TrimEnd(']') + "]" + " FROM " + tbl;
            }
            if (cnd.Trim().Length > 0)
            {
                query = query + " WHERE " + cnd;
            }
            object valueReturned = null;
            // Reconnecting only re-parses the stored string. It does not open the connection; that
            // happens below for each call.
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            // Conversion happens before the condition is run. For MySQL, every '[' and ']' in the
            // whole text becomes a backtick, including any inside string literals in the
            // condition.
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(query));
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e); return valueReturned; }
            catch (InvalidOperationException e) { SetErrors(e); return valueReturned; }
            catch (Exception e) { SetErrors(e); return valueReturned; }
            try
            {
                // The statement is stored before running, so Statement shows the failing SQL when
                // an error is recorded.
                iStatement = cmd.CommandText;
                valueReturned = cmd.ExecuteScalar();
                cn.Close();
            }
            catch (OdbcException e) { SetErrors(e); cn.Close(); valueReturned = null; }
            catch (Exception e) { SetErrors(e); cn.Close(); valueReturned = null; }

            return valueReturned;
        }

        /// <summary>
        /// Gets the maximum value for a specific field in a data table
        /// </summary>
        /// <param name="fld">A valid column name from a table</param>
        /// <param name="tbl">A valid table name from the database</param>
        /// <returns>The maximum found</returns>
        public object GetMax(string fld, string tbl)
        {
            return GetMax(fld, tbl, "");
        }

        /// <summary>
        /// Performs a maximum query on a data table based on a criteria
        /// </summary>
        /// <param name="fld">A valid column name from a table</param>
        /// <param name="tbl">A valid table name from the database</param>
        /// <param name="cnd">A string value for a valid sql search criteria</param>
        /// <returns>The maximum found</returns>
        public object GetMax(string fld, string tbl, string cnd)
        {
            fld = "MAX( " + "[" + fld.Trim().TrimStart('[').TrimEnd(']') + "]" + " )";
            return GetValue(fld, tbl, cnd);
        }
        /// <summary>
        /// Gets the minimum value for a specific field in a data table
        /// </summary>
        /// <param name="fld">A valid column name from a table</param>
        /// <param name="tbl">A valid table name from the database</param>
        /// <returns>The minimum found</returns>
        public object GetMin(string fld, string tbl)
        {
            return GetMin(fld, tbl, "");
        }

        /// <summary>
        /// Performs a minimum query on a data table based on a criteria
        /// </summary>
        /// <param name="fld">A valid column name from a table</param>
        /// <param name="tbl">A valid table name from the database</param>
        /// <param name="cnd">A string value for a valid sql search criteria</param>
        /// <returns>The minimum found</returns>
        public object GetMin(string fld, string tbl, string cnd)
        {
            fld = "MIN( " + "[" + fld.Trim().TrimStart('[').TrimEnd(']') + "]" + " )";
            return GetValue(fld, tbl, cnd);
        }
        /// <summary>
        /// Gets the amount of rows in a data table
        /// </summary>
        /// <param name="tbl">A valid table name from the database</param>
        /// <returns>The amount of rows/records</returns>
        public int GetCount(string tbl)
        {
            return GetCount(tbl, "");
        }

        /// <summary>
        /// Performs a count query on a data table based on a criteria
        /// </summary>
        /// <param name="tbl">A valid table name from the database</param>
        /// <param name="cnd">A string value for a valid sql search criteria</param>
        /// <returns>The amount of rows/records</returns>
        public int GetCount(string tbl, string cnd)
        {
            string fld = "COUNT( 1 )";
            // A missing result becomes 0 through the default before conversion. Errors also
            // produce 0, so callers must check ErrorCount to tell "no rows" from "failed".
            return Convert.ToInt32(GetValue(fld, tbl, cnd, 0));
        }
        /// <summary>
        /// Performs a count of distinct values query on a data table based on a criteria
        /// </summary>
        /// <param name="fld">A valid column name from a table</param>
        /// <param name="tbl">A valid table name from the database</param>
        /// <param name="cnd">A string value for a valid sql search criteria</param>
        /// <returns>The amount of distinct values</returns>
        public int GetCount(string fld, string tbl, string cnd)
        {
            // Counts distinct non-null values of the bracketed column. For example, values 1, 1, 2
            // and NULL give 2.
            fld = "COUNT( DISTINCT " + "[" + fld.Trim().TrimStart('[').TrimEnd(']') + "]" + " )";
            return Convert.ToInt32(GetValue(fld, tbl, cnd, 0));
        }
        /// <summary>
        /// Select a multiple record query and stores the resultset in a datatable variable
        /// </summary>
        /// <param name="SQL">The select query to perform</param>
        /// <param name="DT">The target datatable</param>
        /// <returns>The amount of rows in the datatable variable</returns>
        public long GetData(string SQL, DataTable DT)
        {
            long returnValue = 0;
            ClearErrors();
            string Query = Convert2RDBMS(SQL);
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            // The adapter opens and closes cn itself, so this method has no explicit Open or
            // Close.
            using (OdbcDataAdapter cmd = new OdbcDataAdapter(Query, cn))
            {
                // Only rows are removed; columns from an earlier fill remain. After an error the
                // table is empty and 0 is returned, the same as for an empty result.
                DT.Clear();
                try
                {
                    iStatement = Query;
                    cmd.Fill(DT);
                    returnValue = DT.Rows.Count;
                }
                catch (OdbcException e) { SetErrors(e); returnValue = 0; }
                catch (Exception e) { SetErrors(e); returnValue = 0; }
            }
            return returnValue;
        }

        /// <summary>
        /// Adapts the quoting of names in a query to the database in use
        /// </summary>
        private string Convert2RDBMS(string query)
        {
            string returnValue = "";
            // For SQL Server the text is passed unchanged. Only the MySQL path rewrites quoting.
            if (RDBMS == "mysql")
            {
                returnValue = query.Replace('[', '`').Replace(']', '`');
            }
            else
            {
                returnValue = query;
            }
            return returnValue;
        }
        /// <summary>
        /// Select a multiple record query and return it as a data reader resultset
        /// </summary>
        /// <param name="query">The select query to perform</param>
        /// <returns>The query resultset</returns>
        public OdbcDataReader GetReader(string query)
        {
            ClearErrors();
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(query));
            cmd.Connection = cn;
            iStatement = cmd.CommandText;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e); return null; }
            catch (Exception e) { SetErrors(e); return null; }
            try
            {
                // CloseConnection behaviour closes the shared connection cn when the reader is
                // closed. The caller must close the reader before this object opens cn again.
                return cmd.ExecuteReader(CommandBehavior.CloseConnection);
            }
            catch (OdbcException e) { SetErrors(e); cn.Close(); return null; }
            catch (Exception e) { SetErrors(e); cn.Close(); return null; }
        }

        /// <summary>
        /// Performs a query on a single record that is passed to the required operation
        /// </summary>
        /// <param name="query">The query to make</param>
        /// <returns>The resultset for further processing</returns>
        public DataRow GetRecord(string query)
        {
            DataTable dt = new DataTable();
            // Zero covers both an empty result and a failed query; ErrorCount tells them apart.
            // Only the first row is returned, even if the query matched more.
            if (GetData(query, dt) == 0)
            {
                return null;
            }
            dataRecord = dt.Rows[0];
            return dataRecord;
        }

        /// <summary>
        /// Performs a query on a single record that is passed to the required operation
        /// </summary>
        /// <param name="query">The query to make</param>
        /// <param name="HT">A hashtable that will be filled with the resultset of the query</param>
        /// <returns>The resultset for further processing</returns>
        public DataRow GetRecord(string query, Hashtable HT)
        {
            // The table is emptied first, so it never mixes columns from an earlier record with
            // this one.
            HT.Clear();
            DataTable dt = new DataTable();
            if (GetData(query, dt) == 0)
            {
                // On an empty result every column still gets a key with a null value. Callers can
                // then read fields by name without checking for missing keys.
                foreach (DataColumn dc in dt.Columns)
                {
                    HT.Add(dc.ColumnName, null);
                }
                return null;
            }
            dataRecord = dt.Rows[0];
            foreach (DataColumn dc in dt.Columns)
            {
                HT.Add(dc.ColumnName, dataRecord[dc]);
            }
            return dataRecord;
        }
        #endregion // SelectStatements

        #region InsertUpdDelStatements
        //Perform update and insert queries (Non resultset queries)
        /// <summary>
        /// Perform a general query
        /// </summary>
        /// <param name="query">The query string to execute</param>
        /// <returns>The amount of records affected by the query</returns>
        /// 
        public int ExecSQL(string query)
        {
            int returnValue = 0;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(query));
            // The command timeout is 300 seconds, for long-running maintenance statements.
            cmd.CommandTimeout = 300;
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e); returnValue = 0; return returnValue; }
            // There is one statement, so any error text reports statement number 1.
            errorLine = 1;
            try
            {
                iStatement = cmd.CommandText;
                returnValue = cmd.ExecuteNonQuery();
            }
            catch (OdbcException e) { SetErrors(e); returnValue = 0; }
            catch (Exception e) { SetErrors(e); returnValue = 0; }
            // The close runs after both success and failure, so no connection stays open.
            cn.Close();
            return returnValue;
        }
        /// <summary>
        /// Performs a batch of sql statements using a transaction
        /// </summary>
        /// <param name="query">string array of statements to execute</param>
        /// <returns>The amount of rows affected by the query</returns>
        public int ExecSQL(string[] query)
        {
            int returnValue = 0;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            OdbcCommand cmd = new OdbcCommand();
            cmd.CommandTimeout = 300;
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e); returnValue = 0; return returnValue; }
            catch (Exception e) { SetErrors(e); returnValue = 0; return returnValue; }
            // All statements in the array share one transaction on cn. A failing statement rolls
            // back everything run before it, and the loop stops.
            OdbcTransaction tra = cn.BeginTransaction();
            cmd.Transaction = tra;
            errorLine = 1;

            foreach (string item in query)
            {
                // Blank entries are skipped but still counted by errorLine, so the "statement #"
                // in an error matches the array position plus one. For example, {"A", "", "B"}
                // failing on B reports statement # 3.
                if (item.Trim().Length > 0)
                {
                    try
                    {
                        cmd.CommandText = Convert2RDBMS(item);
                        iStatement = cmd.CommandText;
                        returnValue += cmd.ExecuteNonQuery();
                    }
                    catch (OdbcException e) { SetErrors(e); tra.Rollback(); returnValue = 0; break; }
                    catch (Exception e) { SetErrors(e); tra.Rollback(); returnValue = 0; break; }
                }
                errorLine = errorLine + 1;
            }
            // A commit happens only when the summed affected-row count is non-zero. After a
            // rollback the count has been reset to 0, so a rolled-back transaction is never
            // committed.
            if (returnValue != 0)
            {
                tra.Commit();
            }
            try { cn.Close(); }
            catch (Exception e) { SetErrors(e); }
            return returnValue;
        }

        public List<BatchStatement> BatchStatements = new List<BatchStatement>();

        public void ClearBatch()
        {
            BatchStatements.Clear();
        }

        /// <summary>
        /// The delegate must be a progressFunc; any other delegate type makes the cast throw. Null
        /// means no progress reporting.
        /// </summary>
        public bool ExecuteBatch(Delegate func)
        {
            int progress = 100;
            OdbcCommand cmd = null;
            // The batch uses its own connection, not the shared cn, and the using block disposes
            // it on every return path.
            using (OdbcConnection cn = new OdbcConnection(iConnectionString))
            {
                cn.Open();
                // All queued statements run in one transaction, so the batch is saved either
                // completely or not at all. The only exception is errors skipped through the
                // ignore flags.
                OdbcTransaction tra = cn.BeginTransaction();
                progressFunc fn = null;
                if (func != null)
                {
                    fn = new progressFunc(((progressFunc)func).Invoke);
                    fn(0, BatchStatements.Count + 100);
                }
                foreach (BatchStatement batchStatement in BatchStatements)
                {
                    progress++;
                    if (func != null)
                    {
                        fn(progress, BatchStatements.Count);
                    }
                    switch (batchStatement.Action)
                    {
                        case Actions.Insert:
                            {
                                cmd = InsertCommand(batchStatement.Table, batchStatement.fields);
                                break;
                            }
                        case Actions.Update:
                            {
                                cmd = UpdateCommand(batchStatement.Table, batchStatement.fields, batchStatement.condition);
                                break;
                            }
                        case Actions.Delete:
                            {
                                // An empty field table is allowed on a delete. Only a non-empty
                                // one aborts the whole batch.
                                if (batchStatement.fields != null && batchStatement.fields.Count > 0)
                                {
                                    SetErrors(new ArgumentException("Insert parameters given on a delete command."));
                                    tra.Rollback();
                                    cn.Close();
                                    return false;
                                }
                                cmd = DeleteCommand(batchStatement.Table, batchStatement.condition);
                                break;
                            }
                    }
                    cmd.Connection = cn;
                    cmd.Transaction = tra;
                    try
                    {
                        iStatement = cmd.CommandText;
                        cmd.ExecuteNonQuery();
                    }
                    catch (OdbcException e)
                    {
                        // Errors are recorded before deciding whether to ignore them. After an
                        // ignored duplicate or foreign-key error, ErrorCount can be non-zero even
                        // though the method returns true.
                        SetErrors(e, cmd.CommandText, cmd.Parameters);
                        // The decision rests only on the text of the first driver error, checked
                        // case-insensitively for "duplica" or "foreign". Error codes are not
                        // consulted.
                        if (batchStatement.IgnoreDuplicateErrors && e.Errors[0].Message.ToLower().IndexOf("duplica") > -1)
                        {
                            // ignore
                        }
                        else if (batchStatement.IgnoreForeignKeyErrors && e.Errors[0].Message.ToLower().IndexOf("foreign") > -1)
                        {
                            // ignore
                        }
                        else
                        {
                            tra.Rollback();
                            return false;
                        }
                    }
                    catch (Exception e)
                    {
                        SetErrors(e);
                        tra.Rollback();
                        return false;
                    }
                }
                // The queue is not cleared after commit; ClearBatch must be called before queuing
                // a new batch.
                tra.Commit();
            }
            return true;
        }

        /// <summary>
        /// Builds a positional INSERT. ODBC binds "?" markers by position, not by name, so the
        /// column list and the parameters must follow the same key order. Both loops walk the same
        /// unmodified Hashtable, which keeps them aligned.
        /// </summary>
        private OdbcCommand InsertCommand(string table, Hashtable fields)
        {
            string fieldNames = "";
            string parms = "";
            bool inserts = true;
            foreach (Object objField in fields.Keys)
            {
                // Blank keys are skipped here and in the parameter loop, so they create neither a
                // column nor a parameter.
                if (objField.ToString().Trim().Length != 0)
                {
                    if (!inserts)
                    {
                        fieldNames += ", ";
                        parms += ", ";
                    }
                    inserts = false;
                    fieldNames += "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "]";
                    parms += "?";
                }
            }
            string sqlInsert = "INSERT INTO " + table;
            sqlInsert = sqlInsert + " ( " + fieldNames + " ) VALUES ( " + parms + " )";
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(sqlInsert));
            foreach (Object objField in fields.Keys)
            {
                if (objField.ToString().Trim().Length != 0)
                {
                    OdbcParameter parm = new OdbcParameter();
                    // The name is informational only; the position in Parameters decides which
                    // marker receives the value.
                    parm.ParameterName = "@" + objField.ToString();
                    // Looking up the type may query the schema for each column not yet cached.
                    // Unknown columns fall back to NVarChar through GetDbType.
                    parm.OdbcType = GetDbType(GetColumnDataType(table, objField.ToString()));
                    SetScaleForOdbcDateTime(parm);
                    // A null value is sent as DBNull, because a parameter whose Value is null is
                    // not sent as SQL NULL.
                    parm.Value = fields[objField] == null ? DBNull.Value : fields[objField];
                    cmd.Parameters.Add(parm);
                }
            }
            return cmd;
        }

        private void SetScaleForOdbcDateTime(OdbcParameter prm)
        {
            if (prm.OdbcType == OdbcType.DateTime)
            {
                // DateTime parameters get a scale of 7, so fractional seconds are kept up to
                // 100-nanosecond precision.
                prm.Scale = 7;
            }
        }

        private OdbcCommand UpdateCommand(string table, Hashtable updateFields, Hashtable conditionFields)
        {
            string sqlUpdate = "UPDATE " + table + " SET ";
            bool inserts = true;
            foreach (Object objField in updateFields.Keys)
            {
                if (objField.ToString().Trim().Length != 0)
                {
                    if (!inserts)
                    {
                        sqlUpdate += ", ";
                    }
                    inserts = false;
                    sqlUpdate = sqlUpdate + "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "]" + " = ?";
                }
            }
            // With no condition fields, the UPDATE has no WHERE clause and affects every row of
            // the table.
            if (conditionFields.Count > 0)
            {
                sqlUpdate = sqlUpdate + " WHERE ";
                inserts = true;
                foreach (Object objField in conditionFields.Keys)
                {
                    if (objField.ToString().Trim().Length != 0)
                    {
                        if (!inserts)
                        {
                            sqlUpdate += " AND ";
                        }
                        inserts = false;
                        // A null or DBNull condition becomes "is null" with no marker, because "=
                        // NULL" never matches in SQL. The parameter loop below must skip exactly
                        // the same entries to keep the positions aligned.
                        if (conditionFields[objField] == null || conditionFields[objField] == DBNull.Value)
                        {
                            sqlUpdate = sqlUpdate + "[" + objField.ToString() + "]" + " is null";
                        }
                        else
                        {
                            sqlUpdate = sqlUpdate + "[" + objField.ToString() + "]" + " = ?";
                        }
                    }
                }
            }
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(sqlUpdate));
            // SET values are added before condition values, matching the order of the markers in
            // the text.
            foreach (Object objField in updateFields.Keys)
            {
                if (objField.ToString().Trim().Length != 0)
                {
                    OdbcParameter parm = new OdbcParameter();
                    parm.ParameterName = "@" + objField.ToString();
                    parm.OdbcType = GetDbType(GetColumnDataType(table, objField.ToString()));
                    SetScaleForOdbcDateTime(parm);
                    if (updateFields[objField] == null)
                    {
                        parm.Value = DBNull.Value;
                    }
                    else if (updateFields[objField] is Boolean)
                    {
                        if (Convert.ToBoolean(updateFields[objField]))
                        {
                            parm.Value = 1;
                        }
                        else
                        {
                            parm.Value = 0;
                        }
                    }
                    else
                    {
                        parm.Value = updateFields[objField];
                    }
                    cmd.Parameters.Add(parm);
                }
            }
            foreach (Object objField in conditionFields.Keys)
            {
                if (objField.ToString().Trim().Length != 0)
                {
                    if (conditionFields[objField] == null || conditionFields[objField] == DBNull.Value)
                    {
                        // ignored; is part of SQL
                    }
                    else
                    {
                        OdbcParameter parm = new OdbcParameter();
                        parm.ParameterName = "@" + objField.ToString();
                        parm.OdbcType = GetDbType(GetColumnDataType(table, objField.ToString()));
                        SetScaleForOdbcDateTime(parm);
                        parm.Value = conditionFields[objField] == null ? DBNull.Value : conditionFields[objField];
                        cmd.Parameters.Add(parm);
                    }
                }
            }
            return cmd;
        }

        private OdbcCommand DeleteCommand(string table, Hashtable conditionFields)
        {
            string cmdText = "DELETE FROM " + table;
            // With no condition fields, the DELETE has no WHERE clause and removes every row.
            if (conditionFields.Count > 0)
            {
                cmdText = cmdText + " WHERE ";
                bool inserts = true;
                foreach (Object objField in conditionFields.Keys)
                {
                    if (objField.ToString().Trim().Length != 0)
                    {
                        if (!inserts)
                        {
                            cmdText += " AND ";
                        }
                        inserts = false;
                        if (conditionFields[objField] == null || conditionFields[objField] == DBNull.Value)
                        {
                            cmdText = cmdText + "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "]" + " is null";
                        }
                        else
                        {
                            cmdText = cmdText + "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "]" + " = ?";
                        }
                    }
                }
            }
            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(cmdText));
            foreach (Object objField in conditionFields.Keys)
            {
                if (objField.ToString().Trim().Length != 0)
                {
                    if (conditionFields[objField] == null || conditionFields[objField] == DBNull.Value)
                    {
                        // ignore; part of conditions :)
                    }
                    else
                    {
                        OdbcParameter parm = new OdbcParameter();
                        parm.ParameterName = "@" + objField.ToString();
                        parm.OdbcType = GetDbType(GetColumnDataType(table, objField.ToString()));
                        SetScaleForOdbcDateTime(parm);
                        parm.Value = conditionFields[objField];
                        cmd.Parameters.Add(parm);
                    }
                }
            }
            return cmd;
        }

        public int InsertRecord(string table, string[] fields, object[] values)
        {
            // Mismatched array lengths return -1 without recording an error.
            if (fields.Length != values.Length)
            {
                return -1;
            }

            Hashtable HT = new Hashtable();
            for (int x = 0; x < fields.Length; x++)
            {
                // Hashtable.Add throws on a repeated field name.
                HT.Add(fields[x], values[x]);
            }
            return InsertRecord(table, HT);
        }

        internal static OdbcType GetDbType(string name)
        {
            // OdbcType has no Float member, so a SQL "float" column is mapped to Double before
            // parsing.
            if (name.ToLower() == "float")
            {
                name = "Double";
            }
            OdbcType result = OdbcType.NVarChar;
            try
            {
                // Parsing ignores case and maps a schema type name directly to the enum; for
                // example, "int" gives Int and "datetime" gives DateTime. Any name that is not an
                // enum member falls back to NVarChar.
                result = (OdbcType)Enum.Parse(typeof(OdbcType), name, true);
            }
            catch { }
            return result;
        }

        /// <summary>
        /// Insert a set of records from a source DB per table provided.
        /// </summary>
        /// <param name="table">The target table</param>
        /// <param name="fields">The rows to insert; the column names must match the target table</param>
        /// <returns>The amount of rows inserted (duplicates not counted), or -1 on error</returns>
        public int InsertRecords(string table, DataTable fields)
        {
            // The count starts at the number of rows and drops by one for each duplicate skipped.
            // For example, 10 rows with 2 duplicates return 8.
            int returnValue = fields.Rows.Count;
            var isFirst = true;
            var cmd = (OdbcCommand)null;
            var tra = (OdbcTransaction)null;

            foreach (DataRow dataRecord in fields.Rows)
            {
                // The statement and its parameters are built once, from the first row, and reused
                // for every later row with only the values changed.
                if (isFirst == true)
                {
                    //  Prepare the sql insert statement and command
                    string fieldNames = "";
                    string parms = "";
                    bool inserts = true;
                    foreach (DataColumn objField in fields.Columns)
                    {
                        if (objField.ColumnName.Trim().Length != 0)
                        {
                            if (!inserts)
                            {
                                fieldNames += ", ";
                                parms += ", ";
                            }
                            inserts = false;
                            fieldNames += "[" + objField.ColumnName.Trim().TrimStart('[').TrimEnd(']') + "]";
                            parms += "?";
                        }
                    }
                    string insertStatement = "INSERT INTO " + table;
                    insertStatement = insertStatement + " ( " + fieldNames + " ) VALUES ( " + parms + " )";

                    cmd = new OdbcCommand(Convert2RDBMS(insertStatement));
                    foreach (DataColumn objField in fields.Columns)
                    {
                        if (objField.ToString().Trim().Length != 0)
                        {
                            OdbcParameter parm = new OdbcParameter();
                            parm.ParameterName = "@" + objField.ToString();
                            parm.OdbcType = GetDbType(GetColumnDataType(table, objField.ToString()));
                            SetScaleForOdbcDateTime(parm);
                            cmd.Parameters.Add(parm);
                        }
                    }
                    cmd.Connection = cn;
                    try { cn.Open(); }
                    catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); cn.Close(); return -1; }
                    catch (Exception e) { SetErrors(e); cn.Close(); return -1; }
                    // All rows share one transaction. Any error other than a duplicate rolls back
                    // every row inserted so far and returns -1.
                    tra = cn.BeginTransaction();
                    cmd.Transaction = tra;
                    isFirst = false;
                }
                //  Get the insert values and execute the statement
                for (int p = 0; p < fields.Columns.Count; p++)
                {
                    // Parameter p takes column p of the row, so positions line up only while every
                    // column has produced a parameter.
                    cmd.Parameters[p].Value = dataRecord.ItemArray[p] == null ? DBNull.Value : dataRecord.ItemArray[p];
                }
                try
                {
                    iStatement = cmd.CommandText;
                    cmd.ExecuteNonQuery();
                }
                catch (OdbcException e)
                {
                    SetErrors(e, cmd.CommandText, cmd.Parameters);
                    // A duplicate-key error, detected from the driver text, skips only that row.
                    // The transaction continues.
                    if (e.Errors[0].Message.ToLower().IndexOf("duplica") > -1)
                    {
                        returnValue -= 1;
                    }
                    else
                    {
                        tra.Rollback();
                        cn.Close();
                        return -1;
                    }
                }
                catch (Exception e)
                {
                    SetErrors(e);
                    tra.Rollback();
                    cn.Close();
                    return -1;
                }
            }

            // The transaction is null when the table had no rows. Nothing is committed, and the
            // row count of 0 is returned.
            if (tra != null)
            {
                tra.Commit();
            }
            cn.Close();
            return returnValue;
        }

        /// <summary>
        /// Perform an insert action into a table, passing the necessary parameters
        /// </summary>
        /// <param name="table">The name of the table to insert records into</param>
        /// <param name="fields">
        /// A hashtable of fieldnames and their values. 
        /// The values must be specified in the correct format (types).
        /// Example:
        ///    Hashtable ht = new Hashtable();
        ///    ht.Clear();
        ///    ht.Add("fieldname1",value1);
        ///    ht.Add("fieldname2",value2);
        ///    ht.Add("fieldname3",value3);
        /// </param>
        /// <returns>The identity of the inserted record (first column must be a identity column)</returns>
        public int InsertRecord(string table, Hashtable fields)
        {
            // Return codes: a positive number is the new identity, 0 means the insert ran but no
            // identity value came back, -1 means an error, and -2 means a duplicate key.
            int returnValue = -1;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            OdbcCommand cmd = InsertCommand(table, fields);
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); returnValue = -1; cn.Close(); return returnValue; }
            catch (Exception e) { SetErrors(e); returnValue = -1; cn.Close(); return returnValue; }
            errorLine = 1;
            try
            {
                iStatement = cmd.CommandText;
                cmd.ExecuteNonQuery();
                returnValue = 0;
            }
            catch (OdbcException e)
            {
                SetErrors(e, cmd.CommandText, cmd.Parameters);
                if (e.Errors[0].Message.ToLower().IndexOf("duplica") > -1)
                {
                    returnValue = -2;
                }
                else
                {
                    returnValue = -1;
                }
            }
            catch (Exception e) { SetErrors(e); returnValue = -1; cn.Close(); return returnValue; }
            //Get the insert indentity
            if (returnValue == 0)
            {
                try
                {
                    // The identity query reuses the same command and the same open connection as
                    // the insert. Both LAST_INSERT_ID() and @@IDENTITY are scoped to that session,
                    // so the value belongs to this insert.
                    if (RDBMS == "mysql")
                    {
                        cmd.CommandText = "SELECT LAST_INSERT_ID();";
                    }
                    else
                    {
                        cmd.CommandText = "SELECT @@IDENTITY";
                    }
                    object retVal = cmd.ExecuteScalar();
                    // A table without an identity column yields DBNull, which is reported as 0.
                    if (retVal != DBNull.Value)
                    {
                        returnValue = Convert.ToInt32(retVal);
                    }
                    else
                    {
                        returnValue = 0;
                    }
                }
                catch (Exception)
                {
                    returnValue = -1;
                }
            }
            cn.Close();
            return returnValue;
        }

        #region UserUpdate/Delete/Insert
        /// <summary>
        /// Perform an update action in a data table, passing the correct parameters.  
        /// The datatable will be updated with all the records resulting from the conditions given,
        /// Be cautious here!
        /// </summary>
        /// <param name="table">The target data table</param>
        /// <param name="updateFields">A hashtable containing the field names and their values, 
        /// The values must be specified in the correct format (types).
        ///    Hashtable ht = new Hashtable();
        ///    ht.Clear();
        ///    ht.Add("fieldname1",value1);
        ///    ht.Add("fieldname2",value2);
        ///    ht.Add("fieldname3",value3);
        /// </param>
        ///<returns>The amount of records affected</returns>
        public int UpdateRecords(string table, Hashtable updateFields)
        {
            // An empty condition table means the update applies to every row in the table.
            return UpdateRecords(table, updateFields, new Hashtable());
        }

        /// <summary>
        /// Perform an update action in a data table, passing the correct parameters.  
        /// The datatable will be updated with all the records resulting from the conditions given,
        /// Be cautious here!
        /// </summary>
        /// <param name="table">The target data table</param>
        /// <param name="updateFields">The field names and their values to update. 
        /// The values must be specified in the correct format (types).</param>
        /// <param name="updateValues">The values that must correspond to the names of the fields.</param>
        /// <param name="conditionFields">The field names and their values to update upon. 
        /// The values must be specified in the correct format (types).</param>
        /// <param name="conditionValues">The values that must correspond to the names of the condition fields.</param>
        ///<returns>The amount of records affected</returns>
        public int UpdateRecords(string table, string[] updateFields, object[] updateValues, string[] conditionFields, object[] conditionValues)
        {
            // Mismatched array lengths return -1 without recording an error.
            if (updateFields.Length != updateValues.Length || conditionFields.Length != conditionValues.Length)
            {
                return -1;
            }

            Hashtable update = new Hashtable();
            for (int x = 0; x < updateFields.Length; x++)
            {
                update.Add(updateFields[x], updateValues[x]);
            }
            Hashtable condition = new Hashtable();
            for (int x = 0; x < conditionFields.Length; x++)
            {
                condition.Add(conditionFields[x], conditionValues[x]);
            }
            return UpdateRecords(table, update, condition);
        }
        /// <summary>
        /// Perform an update action in a data table, passing the correct parameters.  
        /// The datatable will be updated with all the records resulting from the conditions given,
        /// Be cautious here!
        /// </summary>
        /// <param name="table">The target data table</param>
        /// <param name="updateFields">The fields and their values to update. 
        /// A HashTable containing the field names and their values, 
        /// The values must be specified in the correct format (types).
        ///    Hashtable ht = new Hashtable();
        ///    ht.Clear();
        ///    ht.Add("fieldname1",value1);
        ///    ht.Add("fieldname2",value2);
        ///    ht.Add("fieldname3",value3);
        /// </param>
        /// <param name="conditionFields">A hashtable containing the criteria that must be met in order for records to be updated 
        /// The records found (can be more than one) will be updated with the modified values. 
        /// A HashTable containing the field names and their values, 
        /// The values must be specified in the correct format (types).
        ///    Hashtable ht2 = new Hashtable();
        ///    ht2.Clear();
        ///    ht2.Add("fieldname4",value4);
        ///    ht2.Add("fieldname5",value5);
        /// </param>
        ///<returns>The amount of records affected</returns>
        public int UpdateRecords(string table, Hashtable updateFields, Hashtable conditionFields)
        {
            int returnValue = -1;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            // The table and every update column are checked before building the command. Any
            // missing name returns -1 with a single recorded error.
            if (!TableExists(table))
            {
                SystemErrors("-1", "Database table does not exist : ", table);
                returnValue = -1;
                return returnValue;
            }
            foreach (Object objField in updateFields.Keys)
            {
                if (!this.ColumnExists(table, ((string)objField).ToString()))
                {
                    SystemErrors("-1", "Database table column does not exist : ", table + " - " + ((string)objField).ToString());
                    returnValue = -1;
                    return returnValue;
                }
            }
            OdbcCommand cmd = UpdateCommand(table, updateFields, conditionFields);
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); returnValue = -1; return returnValue; }
            catch (Exception e) { SetErrors(e); return returnValue; }
            errorLine = 1;
            try
            {
                iStatement = cmd.CommandText;
                returnValue = cmd.ExecuteNonQuery();
            }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); returnValue = -1; }
            catch (Exception e) { SetErrors(e); returnValue = -1; }

            cn.Close();
            return returnValue;
        }

        /// <summary>
        /// Builds a WHERE clause from the original values of a row. Each compared value is added to
        /// parameterValues in the same order as its "?" marker.
        /// </summary>
        private string where(string table, Hashtable values, List<object> parameterValues)
        {
            // Build the condition on the original values; each compared value is passed as a parameter
            string strWhere = "";

            //  Loop  through the keys - build statement
            if (values.Count > 0)
            {
                strWhere = strWhere + " WHERE ";
                bool isFirst = true;
                foreach (Object objField in values.Keys)
                {
                    // Columns whose type name is "text" are left out of the comparison.
                    if (objField.ToString().Trim().Length != 0 && GetColumnDataType(table, objField.ToString()) != "text")
                    {
                        if (!isFirst)
                        {
                            strWhere = strWhere + " AND ";
                        }
                        isFirst = false;
                        //  Handle NULL values (cannot use "="; must set to null
                        string strType = GetColumnDataType(table, objField.ToString()).ToLower();
                        if (strType == "system.char" || strType == "system.string")
                        {
                            // For these types, an empty string is treated like null. It matches
                            // rows holding either NULL or ''.
                            if (values[objField] == null || values[objField] == DBNull.Value || values[objField].ToString() == "")
                            {
                                strWhere = strWhere + "([" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "] is null OR [" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "] = '')";
                                continue;
                            }
                        }
                        if (strType != "system.char" && strType != "system.string")
                        {
                            // Nulls cannot be compared with "=", so an "is null" test is used and
                            // no parameter is added.
                            if (values[objField] == null || values[objField] == DBNull.Value)
                            {
                                strWhere = strWhere + "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "] is null";
                                continue;
                            }
                        }
                        object value = values[objField];
                        // Boolean-typed values are sent as 0 or 1.
                        if (strType == "bool" || strType == "boolean" || strType == "bit")
                        {
                            if (!Convert.ToBoolean(values[objField]))
                            {
                                value = 0;
                            }
                            else
                            {
                                value = 1;
                            }
                        }
                        strWhere = strWhere + "[" + objField.ToString().Trim().TrimStart('[').TrimEnd(']') + "]" + " = ?";
                        parameterValues.Add(value);
                    }
                }
            }
            return strWhere;
        }
        /// <summary>
        /// Searches a matching record using all the values in a table for an unequal condition
        /// </summary>
        /// <param name="table">The target table</param>
        /// <param name="OriginalValues">A Collection (values) of field names in a hashtable key/value pair including the original values for each field.
        /// The values must be specified in the correct format (types).</param>
        ///<returns>
        /// True when no matching record is found (record changed); False when the record found matches all fields exactly (record didn't change).
        ///</returns>
        public bool CheckRowChanged(string table, Hashtable OriginalValues)
        {
            object resultValue = null;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }

            // The selected constant is used only as a found marker. ExecuteScalar returns it when
            // a row matches and null when none does.
            string strsql = "SELECT 2 as Result FROM " + table;

            //  Loop  through the keys - build statement
            List<object> parameterValues = new List<object>();
            strsql = strsql + where(table, OriginalValues, parameterValues);

            OdbcCommand cmd = new OdbcCommand(Convert2RDBMS(strsql));
            foreach (object parameterValue in parameterValues)
            {
                // Parameters are added in the order the where clause recorded them, matching the
                // positional markers.
                cmd.Parameters.Add(new OdbcParameter("?", parameterValue));
            }
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); resultValue = null; return true; }
            catch (Exception e) { SetErrors(e); resultValue = null; return true; }
            errorLine = 1;
            try
            {
                resultValue = cmd.ExecuteScalar();
            }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); resultValue = null; }
            catch (Exception e) { SetErrors(e); resultValue = null; }

            cn.Close();
            // Errors also leave the result null, so a failed query reports the row as changed.
            return (resultValue == null);
        }

        /// <summary>
        /// Performs an delete action onto a data table, passing the correct parameters.
        /// </summary>
        /// <returns>The amount of records affected</returns>
        /// <param name="table">The table to delete records from</param>
        public int DeleteRecords(string table)
        {
            // An empty condition table deletes every row in the table.
            return DeleteRecords(table, new Hashtable());
        }

        /// <summary>
        /// Performs an delete action onto a data table, passing the correct parameters.
        /// </summary>
        /// <param name="table">The table to delete records from</param>
        /// <param name="conditionFields">The field names and their values that must be met in order for records to be deleted. 
        /// The values must be specified in the correct format (types).</param>
        /// <param name="conditionValues">The values that must correspond to the names of the condition fields.</param>
        ///<returns>The amount of records affected</returns>
        public int DeleteRecords(string table, string[] conditionFields, object[] conditionValues)
        {
            // Mismatched array lengths return -1 without recording an error.
            if (conditionFields.Length != conditionValues.Length)
            {
                return -1;
            }
            Hashtable condition = new Hashtable();
            for (int x = 0; x < conditionFields.Length; x++)
            {
                condition.Add(conditionFields[x], conditionValues[x]);
            }
            return DeleteRecords(table, condition);
        }
        /// <summary>
        /// Performs an delete action onto a data table, passing the correct parameters.
        /// </summary>
        /// <param name="table">The table to delete records from</param>
        /// <param name="conditionFields">A hashtable containing the criteria that must be met in order for records to be deleted. 
        /// A HashTable containing the field names and their values, 
        /// The values must be specified in the correct format (types).
        ///    Hashtable ht = new Hashtable();
        ///    ht.Clear();
        ///    ht.Add("fieldname1",value1);
        ///    ht.Add("fieldname2",value2);
        ///    ht.Add("fieldname3",value3);
        /// </param>
        ///<returns>The amount of records affected</returns>
        public int DeleteRecords(string table, Hashtable conditionFields)
        {
            int returnValue = -1;
            if (!isConnected)
            {
                SetConnection(false, iConnectionString);
            }
            OdbcCommand cmd = DeleteCommand(table, conditionFields);
            ClearErrors();
            cmd.Connection = cn;
            try { cn.Open(); }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); returnValue = -1; return returnValue; }
            catch (Exception e) { SetErrors(e); returnValue = -1; return returnValue; }
            errorLine = 1;
            try
            {
                iStatement = cmd.CommandText;
                returnValue = cmd.ExecuteNonQuery();
            }
            catch (OdbcException e) { SetErrors(e, cmd.CommandText, cmd.Parameters); returnValue = -1; }
            catch (Exception e) { SetErrors(e); returnValue = -1; }
            cn.Close();
            return returnValue;
        }
        #endregion //UserUpdate/Delete/Insert
        #endregion // InsertUpdDelStatements

        #region Errors
        //Error handling method
        private void SetErrors(OdbcException e)
        {
            // Each error overload replaces the earlier errors instead of adding to them, so the
            // error list always describes only the most recent failure.
            ClearErrors();
            iErrorCount = 0;
            if (e.Errors.Count > 0)
            {
                iErrorCount = 0;
                while (iErrorCount < e.Errors.Count)
                {
                    errorNumbers.Add(e.Errors[iErrorCount].SQLState);
                    if (iErrorCount == 0)
                    {
                        // Only the first driver error is tagged with the statement number from
                        // errorLine. Later errors keep just their native code.
                        errorTexts.Add(e.Errors[iErrorCount].NativeError.ToString() + " On statement # " + errorLine.ToString());
                    }
                    else
                    {
                        errorTexts.Add(e.Errors[iErrorCount].NativeError);
                    }
                    errorMessages.Add(e.Errors[iErrorCount].Message);
                    iErrorCount = iErrorCount + 1;
                }
            }
            else
            {
                // With no driver error records, only the exception's code and message are stored.
                // No SQL state is added, so errorNumbers holds one entry fewer than errorTexts.
                errorTexts.Add(e.ErrorCode);
                errorMessages.Add(e.Message);
                iErrorCount = iErrorCount + 1;
            }
        }
        //Error handling method
        private void SetErrors(OdbcException e, string sql)
        {
            ClearErrors();
            iErrorCount = 0;
            iParametersInError = "";
            if (e.Errors.Count > 0)
            {
                iErrorCount = 0;
                while (iErrorCount < e.Errors.Count)
                {
                    errorNumbers.Add(e.Errors[iErrorCount].SQLState);
                    if (iErrorCount == 0)
                    {
                        errorTexts.Add(e.Errors[iErrorCount].NativeError.ToString() + " On statement # " + errorLine.ToString());
                    }
                    else
                    {
                        errorTexts.Add(e.Errors[iErrorCount].NativeError);
                    }
                    errorMessages.Add(e.Errors[iErrorCount].Message);
                    iErrorCount = iErrorCount + 1;
                }
            }
            else
            {
                errorTexts.Add(e.ErrorCode);
                errorMessages.Add(e.Message);
                iErrorCount = iErrorCount + 1;
            }
        }

        private void SetErrors(OdbcException e, string sql, OdbcParameterCollection parms)
        {
            ClearErrors();
            iErrorCount = 0;
            iParametersInError = "";
            foreach (OdbcParameter parm in parms)
            {
                // Parameter values are joined as "<v1> <v2> ", and a null value shows as "<>".
                iParametersInError += "<" + (parm.Value == null ? "" : parm.Value.ToString()) + "> ";
            }
            if (e.Errors.Count > 0)
            {
                iErrorCount = 0;
                while (iErrorCount < e.Errors.Count)
                {
                    errorNumbers.Add(e.Errors[iErrorCount].SQLState);
                    if (iErrorCount == 0)
                    {
                        errorTexts.Add(e.Errors[iErrorCount].NativeError.ToString() + " On statement # " + errorLine.ToString());
                    }
                    else
                    {
                        errorTexts.Add(e.Errors[iErrorCount].NativeError);
                    }
                    errorMessages.Add(e.Errors[iErrorCount].Message);
                    iErrorCount = iErrorCount + 1;
                }
            }
            else
            {
                errorTexts.Add(e.ErrorCode);
                errorMessages.Add(e.Message);
                iErrorCount = iErrorCount + 1;
            }
        }
        //Error handling method
        private void SetErrors(ArgumentException e)
        {
            SystemErrors(msc.NullValue(e.ParamName, "").ToString(), e.TargetSite.ToString(), e.Message.ToString());
        }
        //Error handling method
        private void SetErrors(ArgumentNullException e)
        {
            SystemErrors(msc.NullValue(e.ParamName, "").ToString(), e.TargetSite.ToString(), e.Message.ToString());
        }
        //Error handling method
        private void SetErrors(ObjectDisposedException e)
        {
            SystemErrors(e.ObjectName.ToString(), e.TargetSite.ToString(), e.Message.ToString());
        }
        //Error handling method
        private void SetErrors(UnauthorizedAccessException e)
        {
            SystemErrors(e.Source.ToString(), e.TargetSite.ToString(), e.Message.ToString());
        }
        //Error handling method
        private void SetErrors(System.Security.SecurityException e)
        {
            SystemErrors(e.Source.ToString(), e.Message.ToString(), e.StackTrace.ToString());
        }
        //Error handling method
        private void SetErrors(InvalidOperationException e)
        {
            SystemErrors(e.Source.ToString(), e.Message.ToString(), e.StackTrace.ToString());
        }
        //Error handling method
        private void SetErrors(Exception e)
        {
            SystemErrors(e.Source.ToString(), e.TargetSite.ToString(), e.Message.ToString());
        }
        //Error handling method
        private void SystemErrors(string source, string target, string message)
        {
            // This clears first, so it always leaves exactly one error entry and an ErrorCount of
            // 1.
            ClearErrors();
            iErrorCount = iErrorCount + 1;
            errorNumbers.Add(source);
            errorTexts.Add(target);
            errorMessages.Add(message);
        }
        //Custom error handler (error message, default will be Unspecified or 99999
        private void AddError(string errMsg)
        {
            // Unlike the other error methods, this appends without clearing, so it can add to
            // errors already recorded.
            iErrorCount = iErrorCount + 1;
            errorNumbers.Add("99999");
            errorTexts.Add("Unspecified");
            errorMessages.Add(errMsg);
        }
        //Empty the CurrentErrors collection
        private void ClearErrors()
        {
            errorNumbers.Clear();
            errorTexts.Clear();
            errorMessages.Clear();
            iErrorCount = 0;
        }
        /// <summary>
        /// Returns a count of the errors that happened during the last executed database action.
        /// </summary>
        /// <returns>The amount of errors (base 1)</returns>
        public int GetErrorCount()
        {
            return iErrorCount;
        }
        /// <summary>
        /// Retrieves and returns an error report from the errors that happened during the last executed database action.
        /// </summary>
        /// <param name="error">The errors passed back from the last database action performed</param>
        /// <returns>The error Text in a formatted way (nativeerror + message)</returns>
        public string GetErrorText(int error)
        {
            // The index is 1-based; 0 or a value above the number of entries returns "".
            if (error > 0 && error <= errorTexts.Count)
            {
                return errorMessages[error - 1].ToString() + " (" + errorTexts[error - 1].ToString() + ")";
            }
            else
            {
                return "";
            }
        }
        /// <summary>
        /// Returns the error code from the last database action performed
        /// </summary>
        /// <param name="error">The error code (base 1)</param>
        /// <returns>The error code returned</returns>
        public string GetErrorCode(int error)
        {
            if (error > 0 && error <= errorNumbers.Count)
            {
                return errorNumbers[error - 1].ToString();
            }
            else
            {
                return "";
            }
        }
        /// <summary>
        /// Checks if an error happened during the last databse action performed
        /// </summary>
        /// <returns>True is an error has happened</returns>
        public bool DbError()
        {
            if (ErrorCount > 0)
                return true;
            else
                return false;
        }
        /// <summary>
        /// Retrieves and returns an error report from the errors that happened during the last executed database action.
        /// </summary>
        /// <param name="show">Show this in a Message box or not</param>
        /// <returns>An error report as a string</returns>
        public string GetErrorMessages(bool show)
        {
            string returnValue;
            if (ErrorCount == 0)
            {
                return "";
            }
            returnValue = "";
            // This reads ErrorCount entries from all three lists, so the lists must hold at least
            // that many entries each.
            for (int i = 0; i < ErrorCount; i++)
            {
                returnValue += "- " + errorNumbers[i].ToString() + " - " + errorTexts[i].ToString() + "( DB Error text: " + errorMessages[i].ToString() + ")" + Environment.NewLine;
            }
            if (show)
            {
                System.Windows.Forms.MessageBox.Show("Database error:" + Environment.NewLine + returnValue);
            }
            return returnValue;
        }
        /// <summary>
        /// Retrieves and returns an error report from the errors that happened during the last executed database action.
        /// </summary>
        /// <returns>An error report as a string</returns>
        public string GetErrorMessages()
        {
            return GetErrorMessages(false);
        }
        #endregion //Errors

        #region Helper class
        public enum Actions
        {
            Insert,
            Update,
            Delete,
            Edit = Update,
        }

        public class BatchStatement
        {
            public Actions Action { get; private set; }
            public string Table { get; private set; }

            public bool IgnoreDuplicateErrors { get; private set; }
            public bool IgnoreForeignKeyErrors { get; private set; }

            public Hashtable fields = new Hashtable();
            public Hashtable condition = new Hashtable();

            public BatchStatement(Actions action, string table) : this(action, table, false, false)
            {
            }

            public BatchStatement(Actions action, string table, bool ignoreDuplicates, bool ignoreForeignKeys)
            {
                this.Action = action;
                this.Table = table;
                this.IgnoreDuplicateErrors = ignoreDuplicates;
                this.IgnoreForeignKeyErrors = ignoreForeignKeys;
            }
            public BatchStatement(Actions action, string table, bool ignoreDuplicates, bool ignoreForeignKeys, Hashtable fieldList, Hashtable conditionList)
            {
                this.Action = action;
                this.Table = table;
                this.IgnoreDuplicateErrors = ignoreDuplicates;
                this.IgnoreForeignKeyErrors = ignoreForeignKeys;
                this.fields = fieldList;
                this.condition = conditionList;
                // A delete with any non-null field table throws, even if the table is empty. The
                // ExecuteBatch check allows an empty one only through the shorter constructor.
                if (action == Actions.Delete && fieldList != null)
                {
                    throw new ArgumentException("Insert parameters given on a delete command.");
                }
            }
        }
        #endregion
    }
}
