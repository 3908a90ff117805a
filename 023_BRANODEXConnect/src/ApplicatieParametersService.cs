/*
 * Reads and writes connector settings in tblApplicatieParameters, one row per name per
 * ApplicatieID, RelatieID and MedewerkerId. A saved set is three rows: Username, the encrypted
 * Password and the applicatieParameters text. Rows with MedewerkerId 0, or NULL on reads, are the
 * shared all-users set, and Get falls back to them when the given employee has none. Every query
 * first goes through initDatabaseConnection. That method creates the shared DataBase on first use
 * and, once per process, makes sure tblApplicaties holds a row for each PMConnectApplicatieID
 * value.
 */
using System;
using System.Collections;
using System.Data;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.Connect
{
    public static class ApplicatieParametersService
    {
        #region members
        static readonly string applicatieTabel = "tblApplicaties";
        static readonly string instellingenTabel = "tblInstellingen";
        static readonly string parameterTabel = "tblApplicatieParameters";
        static readonly string veldNaamVersieNr = "tblApplicatiesVersienummer";

        /// <summary>
        /// Shared by all methods and created lazily from the ODBC connection string when still
        /// null. A value assigned from outside is kept as is.
        /// </summary>
        public static DataBase DB = null;
        #endregion

        #region save connector settings
        /// <summary>
        /// Saves the three rows, choosing between an update and an insert from the rows already
        /// present. For example, with medewerkerId 7, AllUsers false and only shared rows present,
        /// the shared set is left alone and three new rows with MedewerkerId 7 are inserted. With
        /// AllUsers true the rows are written under MedewerkerId 0. The method always returns true,
        /// and database errors surface as exceptions from DB.
        /// </summary>
        public static bool Save(ApplicatieParameters appParameters, string username, string password, bool allUsers, int relatieId, PMConnectApplicatieID appId, int medewerkerId = 0)
        {

            bool update = false;
            initDatabaseConnection();
            // Deletes the three rows for the passed medewerkerId before the existence checks
            // below, so they do not see those rows.
            if (appParameters.AllUsers)
            {
                removeConnectorSettings(medewerkerId, relatieId, appId);
            }

            // EncryptText below always gets a string, so a null password is stored as an encrypted
            // empty value.
            if (password == null)
            {
                password = string.Empty;
            }

            // The update flag applies to all three rows. It assumes that the set under the chosen
            // medewerkerId is either fully present or absent.
            if (DB.GetCount(parameterTabel, $"ApplicatieID = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId = {medewerkerId}") > 0)
            {
                update = true;
            }
            else if (DB.GetCount(parameterTabel, $"ApplicatieID = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId = {0}") > 0)
            {
                if (appParameters.AllUsers)
                {
                    medewerkerId = 0;
                    update = true;
                }
                else
                {
                    update = false;
                }
            }
            else if (appParameters.AllUsers)
            {
                medewerkerId = 0;
            }

            addApplicatieparameterRecord("Username", username, false, medewerkerId, relatieId, appId, update);
            addApplicatieparameterRecord("Password", EncryptionService.EncryptText(password), true, medewerkerId, relatieId, appId, update);
            addApplicatieparameterRecord("applicatieParameters", appParameters.ToString(), false, medewerkerId, relatieId, appId, update);

            // The Omgeving and Administration parameters are no longer needed.
            // They are removed after everything is saved in the tblApplicatieParameters table. 
            if (appId == PMConnectApplicatieID.TwinfieldBb)
            {
                // The older rows are removed only after the new applicatieParameters row is
                // confirmed under the final medewerkerId. A failed save therefore keeps them.
                if (ApplicatieParametersSaved(relatieId, medewerkerId, (int)appId, "applicatieParameters"))
                {
                    RemoveOld(relatieId, medewerkerId, appId, "Omgeving");
                    RemoveOld(relatieId, medewerkerId, appId, "Administration");
                }
            }
            return true;
        }

        /// <summary>
        /// For medewerkerId 0 the query matches both 0 and NULL rows. Single quotes in the name are
        /// doubled so it stays inside the SQL string literal. The result counts as found when
        /// ExecSQL returns a positive number.
        /// </summary>
        private static bool ApplicatieParametersSaved(int relatieId, int medewerkerId, int appId, string parameter)
        {
            bool result = false;
            initDatabaseConnection();

            string sql = null;
            
            if (medewerkerId == 0)
            {
                sql = $"SELECT * FROM {parameterTabel} WHERE ApplicatieId = {appId} AND RelatieID = {relatieId} AND (MedewerkerId = {0} OR MedewerkerId IS NULL) AND Naam = '{parameter?.Replace("'", "''")}'";
            }
            else
            {
                sql = $"SELECT * FROM {parameterTabel} WHERE ApplicatieId = {appId} AND RelatieID = {relatieId} AND MedewerkerId = {medewerkerId} AND Naam = '{parameter?.Replace("'", "''")}'";
            }

            if (DB.ExecSQL(sql) > 0)
            {
                result = true;
            }
            return result;
        }

        /// <summary>
        /// Removes only the Username, Password and applicatieParameters rows, and only for exactly
        /// this medewerkerId. With 0 it does not touch NULL rows.
        /// </summary>
        public static void removeConnectorSettings(int medewerkerId, int RelatieId, PMConnectApplicatieID appId)
        {
            initDatabaseConnection();

            // remove old records from database
            string[] sOldParameters = new string[] { "Username", "Password", "applicatieParameters" };
            foreach (string s in sOldParameters)
            {
                string strSQL = $"DELETE FROM {parameterTabel} WHERE ApplicatieId = {(int)appId} AND RelatieID = {RelatieId} AND MedewerkerId = {medewerkerId} AND Naam = '{s}'";
                DB.ExecSQL(strSQL);
            }
        }

        /// <summary>
        /// Deletes every row of the shared set, whatever its Naam, for both the 0 and the NULL form
        /// of MedewerkerId.
        /// </summary>
        public static void RemoveAllUsersConnectorSettings(int relationId, PMConnectApplicatieID applicationId)
        {
            initDatabaseConnection();
            string strSQL = $"DELETE FROM {parameterTabel} WHERE ApplicatieId = {(int)applicationId} AND RelatieID = {relationId} AND (MedewerkerId IS NULL OR MedewerkerId = 0);";
            DB.ExecSQL(strSQL);
        }

        /// <summary>
        /// Deletes every row of this user, whatever its Naam. A userId of 0 removes shared rows
        /// stored as 0 but not as NULL.
        /// </summary>
        public static void RemoveUserConnectorSettings(int relationId, PMConnectApplicatieID applicationId, int userId)
        {
            initDatabaseConnection();
            string strSQL = $"DELETE FROM {parameterTabel} WHERE ApplicatieId = {(int)applicationId} AND RelatieID = {relationId} AND MedewerkerId = {userId};";
            DB.ExecSQL(strSQL);
        }
        #endregion

        #region get connector settings
        /// <summary>
        /// Resolves which row set to read: first the employee's own rows, then those with
        /// MedewerkerId 0, then those with NULL. On failure the out object is returned with only
        /// foutmelding set.
        /// </summary>
        public static void Get(int relatieId, int medewerkerId, PMConnectApplicatieID appId, out ApplicatieParameters appParameters)
        {
            initDatabaseConnection();

            appParameters = new ApplicatieParameters();
            ApplicatieParameter appParameter = new ApplicatieParameter();

            int appParmCount = DB.GetCount(parameterTabel, $"ApplicatieID = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId = {medewerkerId}");

            if (appParmCount == 0)
            {
                appParmCount = DB.GetCount(parameterTabel, $"ApplicatieID = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId = {0}");
                if (appParmCount == 0)
                {
                    appParmCount = DB.GetCount(parameterTabel, $"ApplicatieID = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId IS NULL");
                }
                // Only a fallback count above one switches to the shared set. For example,
                // employee 7 has no rows and three shared rows exist, so medewerkerId becomes 0
                // and getRecord matches the 0 or NULL rows. A count of exactly one leaves
                // medewerkerId at 7, so the reads below look for the employee's own rows.
                if (appParmCount > 1)
                {
                    medewerkerId = 0;
                }
            }
            // No rows under any of the three forms: the error text is set and AllUsers stays
            // false.
            if (appParmCount < 1)
            {
                appParameters.foutmelding = "Er is geen administratie geselecteerd!";
                return;
            }
            appParameter = getRecord("applicatieParameters", medewerkerId, relatieId, (int)appId);

            if (appParameter != null)
            {
                // Replaces the object with the parsed one. The separate Username and Password rows
                // then override anything fromString took from the text.
                appParameters = appParameters.fromString(appParameter.Waarde);

                appParameter = getRecord("Username", medewerkerId, relatieId, (int)appId);
                if (appParameter != null)
                {
                    appParameters.Username = appParameter.Waarde;
                }

                appParameter = getRecord("Password", medewerkerId, relatieId, (int)appId);
                if (appParameter != null)
                {
                    // Only rows flagged IsEncrypted are decrypted; plain values are returned
                    // unchanged.
                    appParameters.Password = appParameter.IsEncrypted ? EncryptionService.DecryptText(appParameter.Waarde) : appParameter.Waarde;
                }
            }
            else
            {
                appParameters.foutmelding = "Er zijn via nieuwe methode geen geldige connectiegegevens gevonden. Kies opnieuw een administratie.";
            }
            // A read under MedewerkerId 0 always reports AllUsers, whether the caller passed 0 or
            // the fallback above chose it.
            if (medewerkerId == 0)
            {
                appParameters.AllUsers = true;
            }
        }

        /// <summary>
        /// Reads a single named row, for the shared set when AllUsers is true. A missing row, a
        /// null value and an empty value all give null.
        /// </summary>
        public static string GetOld(int relatieId, int medewerkerId, PMConnectApplicatieID appId, string parameter, bool AllUsers)
        {
            if (AllUsers)
            {
                medewerkerId = 0;
            }
            var p = getRecord(parameter, medewerkerId, relatieId, (int)appId);
            if(p == null || p.Waarde == null || p.Waarde == string.Empty)
            {
                return null;
            }
            return p.Waarde;
        }

        /// <summary>
        /// Deletes one named row for exactly this medewerkerId. With 0, NULL rows are not matched.
        /// </summary>
        public static void RemoveOld(int relatieId, int medewerkerId, PMConnectApplicatieID appId, string parameter)
        {
            initDatabaseConnection();
            
            // remove old records from database
            string strSQL = $"DELETE FROM {parameterTabel} WHERE ApplicatieId = {(int)appId} AND RelatieID = {relatieId} AND MedewerkerId = {medewerkerId} AND Naam = '{parameter?.Replace("'", "''")}'";
            DB.ExecSQL(strSQL);
        }

        /// <summary>
        /// Returns the first row that DB.GetRecord yields for this name, or null when there is
        /// none. The ID property is not filled.
        /// </summary>
        private static ApplicatieParameter getRecord(string addField, int medewerkerId, int RelatieId, int appId)
        {
            initDatabaseConnection();

            ApplicatieParameter appParam = new ApplicatieParameter();
            string strSQL = null;
            // get record from database
            if (medewerkerId == 0)
            {
                strSQL = $"SELECT * FROM {parameterTabel} WHERE (medewerkerID = {medewerkerId} OR medewerkerID IS NULL) AND RelatieID = {RelatieId} AND ApplicatieID = {appId} AND Naam = '{addField?.Replace("'", "''")}' ";
            }
            else
            {
                strSQL = $"SELECT * FROM {parameterTabel} WHERE medewerkerID = {medewerkerId} AND RelatieID = {RelatieId} AND ApplicatieID = {appId} AND Naam = '{addField?.Replace("'", "''")}' ";
            }
            DataRow dr = DB.GetRecord(strSQL);
            if (dr != null)
            {
                
                appParam.ApplicatieID = (int)dr["ApplicatieID"];
                appParam.IsEncrypted = (bool)dr["IsEncrypted"];
                // A MedewerkerId of 0 also matches NULL rows. Casting a DBNull column with (int)
                // would throw, so the column is read only for a specific employee.
                appParam.MedewerkerId = medewerkerId == 0 ? 0 : (int)dr["MedewerkerId"];
                appParam.Naam = dr["Naam"].ToString();
                appParam.RelatieID = (int)dr["RelatieID"];
                appParam.Waarde = dr["Waarde"].ToString();
            }
            else
            {
                appParam = null;
            }
            return appParam;
        }
        #endregion

        /// <summary>
        /// Must run before any use of DB. The tblApplicaties check runs at most once, because the
        /// flag is set after its first run.
        /// </summary>
        private static void initDatabaseConnection()
        {
            if (DB == null)
            {
                DB = new DataBase(ConfigService.Current.OdbcConnectionString);
            }

            // check if table tblApplicaties is up to date
            if (!tbl_ApplicatiesUpdated)
            {
                checkTblApplicatiesUpdated();
            }
        }

        /// <summary>
        /// Column names map to values in a Hashtable for DB. IsEncrypted is stored as 0 or 1. An
        /// update matches on the four key columns, so a changed Naam or MedewerkerId inserts
        /// nothing. An insert does not check for duplicates, which leaves that choice to the caller
        /// through the update flag.
        /// </summary>
        public static void addApplicatieparameterRecord(string addField, string addValue, bool isEncrypted, int medewerkerId, int RelatieId, PMConnectApplicatieID appId, bool update)
        {
            initDatabaseConnection();
            Hashtable htRecord = new Hashtable();
            htRecord.Add("ApplicatieId", (int)appId);
            htRecord.Add("RelatieID", RelatieId);
            htRecord.Add("MedewerkerId", medewerkerId);
            htRecord.Add("Naam", addField);
            htRecord.Add("Waarde", addValue);
            htRecord.Add("IsEncrypted", Convert.ToInt32(isEncrypted));

            if (update)
            {
                Hashtable whereRecord = new Hashtable();
                whereRecord.Add("ApplicatieID", (int)appId);
                whereRecord.Add("RelatieID", RelatieId);
                whereRecord.Add("MedewerkerId", medewerkerId);
                whereRecord.Add("Naam", addField);
                DB.UpdateRecords(parameterTabel, htRecord, whereRecord);
            }
            else
            {
                DB.InsertRecord(parameterTabel, htRecord);
            }
        }

        #region update parameter tables
        /// <summary>
        /// Set after the first check whether or not an update was needed, so later connections skip
        /// the version query.
        /// </summary>
        private static bool tbl_ApplicatiesUpdated = false;
        /// <summary>
        /// For each enum value missing from tblApplicaties, inserts a row whose ID equals the
        /// enum's numeric value. IDENTITY_INSERT allows the explicit ID. Code comes from the
        /// value's description attribute and Omschrijving from its name. The stored version is then
        /// raised to the current one.
        /// </summary>
        private static void checkTblApplicatiesUpdated()
        {
            if (checkUpdateNeeded())
            {
                foreach (PMConnectApplicatieID app in Enum.GetValues(typeof(PMConnectApplicatieID)))
                {
                    string strSQL = $@"
IF(SELECT ID FROM {applicatieTabel} WHERE ID = {(int)app}) IS NULL
BEGIN
SET IDENTITY_INSERT {applicatieTabel} ON
    INSERT INTO {applicatieTabel} (ID, Code, Omschrijving)

    VALUES({(int)app}, '{PmConnectHelperService.DescriptionAttr(app)}', '{app}')
SET IDENTITY_INSERT {applicatieTabel} OFF
END
";
                    DB.ExecSQL(strSQL);
                }
                UpdateTblInstellingen(GetCurrentVersie());
            }
            tbl_ApplicatiesUpdated = true;
        }

        /// <summary>
        /// Check if table tblApplicaties needs an update.
        /// </summary>
        private static bool checkUpdateNeeded()
        {

            bool bResult = false;

            string strSQL = $"SELECT * FROM {instellingenTabel} WHERE Naam = '{veldNaamVersieNr}' ";
            DataRow dr = DB.GetRecord(strSQL);
            // -1 marks a missing settings row. A row whose value does not parse leaves iVersion at
            // 0, because TryParse sets its out value to 0 on failure. That value is then compared
            // against the current version.
            int iVersion = -1;

            if (dr != null)
            {
                int.TryParse(dr["Waarde"].ToString(), out iVersion);
            }
            if (iVersion == -1)
            {
                bResult = true;
                // The version row is created with 0 first, so the UPDATE that follows the seeding
                // finds a row to change.
                UpdateTblInstellingen(0, true);
            }
            else if (iVersion < GetCurrentVersie())
            {
                bResult = true;
            }

            return bResult;
        }

        /// <summary>
        /// Get the last version
        /// </summary>
        /// <returns>Int: ID of the last version</returns>
        private static int GetCurrentVersie()
        {
            // The version is the highest numeric value in the enum. Adding a member with a larger
            // value triggers the seeding again, while a member with a smaller value does not.
            var appIds = Enum.GetValues(typeof(PMConnectApplicatieID)).Cast<int>();
            return appIds.Max();
        }

        /// <summary>
        /// Update the instellingenTable with the last version number
        /// </summary>
        private static void UpdateTblInstellingen(int version, bool create = false)
        {
            string strSQL;
            // create inserts a new row and otherwise the existing version row is updated. Both
            // stamp DatumWijziging with the database server's current time.
            if (create)
            {
                strSQL = $@"
Insert INTO {instellingenTabel} (Naam, Waarde, DatumWijziging)
VALUES ('{veldNaamVersieNr}', {version}, GETDATE())
";
                DB.ExecSQL(strSQL);
            }
            else
            {
                strSQL = $@"
UPDATE {instellingenTabel} 
SET Waarde = {version},
DatumWijziging = GETDATE()
WHERE Naam = '{veldNaamVersieNr}'
";
                DB.ExecSQL(strSQL);
            }

        }
        #endregion
    }


    /// <summary>
    /// One row of tblApplicatieParameters as filled by getRecord. Waarde is the stored text, which
    /// may be encrypted as IsEncrypted shows.
    /// </summary>
    public class ApplicatieParameter
    {
        public int ID { get; set; }
        public int ApplicatieID { get; set; }
        public int RelatieID { get; set; }
        public string Naam { get; set; }
        public bool IsEncrypted { get; set; }
        public string Waarde { get; set; }
        public int MedewerkerId { get; set; }
    }
}
