/*
 * Fetches an XAF audit file from a local SnelStart administration through the SnelStartGatewayNET
 * gateway, and keeps the login settings for it in an application parameter table. The constructor
 * sets up a session id, the output path and the database, makes sure three application rows exist,
 * and then creates the gateway. If creating the gateway fails, the error is stored as Dutch text
 * instead of being thrown. GetAuditFile runs the main path: it checks the install state, loads the
 * saved settings with getLoginSettings, logs in and opens the administration through TestSettings,
 * asks the gateway to write the file, and then checks that the file exists. Settings are three
 * named rows (Username, encrypted Password, serialized clsGWayLoginSettings), keyed by
 * application, relation and employee, where employee 0 means shared by all users.
 */
using BRANODEX;
using BRANODEX.Security.Cryptography;
using SnelStartGatewayNET;
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Threading.Tasks;

namespace BRANODEX.Connect.SnelStart.AppLogic {
    public partial class SnelStartConnector : IPMConnector, IDisposable {
        /// <summary>
        /// Application key used for the parameter rows that GetAuditFile reads; the constructor
        /// sets it.
        /// </summary>
        PMConnectApplicatieID appId;
        /// <summary>
        /// Relation id that GetAuditFile passes as relatieId to getLoginSettings.
        /// </summary>
        public int KlantId;
        /// <summary>
        /// Employee id for the settings lookup; 0 selects the shared settings.
        /// </summary>
        public int MedewerkerId;
        public bool AllUsers;
        public int ExitCode;
        /// <summary>
        /// Set once in the constructor; it is part of outputFile's name and is returned with each
        /// audit file response.
        /// </summary>
        public string SessieID;
        /// <summary>
        /// Makes Dispose(bool) do its work only once.
        /// </summary>
        bool _disposed = false;
        #region Properties
        /// <summary>
        /// Dutch explanation that the local gateway needs the advanced installation. It is the
        /// first part of SnelstartErrorMessage when the gateway cannot be created, and it is the
        /// FoutMelding when the version check reports a wrong install type.
        /// </summary>
        static string installatieFoutMelding = "Voor de communicatie met lokale administraties van Snelstart wordt gebruik gemaakt van een door Snelstart aangeboden lokale gateway koppeling.\r\n\r\nSnelstart geeft aan dat een lokale gateway koppeling alleen ondersteund wordt indien u gebruik maakt van de geavanceerde Snelstart installatie. Als u met TordeLix© een saldibalans wilt ophalen uit een lokale Snelstart administratie kunt u de groene download-knop op https://www.snelstart.nl/snelstart-download NIET gebruiken! \r\n\r\nAls u wilt blijven werken met lokale Snelstart administraties dan zult u aan uw systeembeheerder moeten vragen om op uw werkplek de geavanceerde  installatie van Snelstart uit te voeren. Voorbeeld Software heeft geen kennis van Snelstart en kan u hierbij niet assisteren.\r\n\r\nWilt u de snelle installatie van Snelstart blijven gebruiken dan kunt u overwegen om uw lokale Snelstart administraties te migreren naar Snelstart online, waarvoor Snelstart kosten in rekening brengt. Vanaf dat moment kunt u onze Snelstart Online Connector gebruiken om een saldibalans uit te lezen. De Snelstart Online connector kan tevens de RGS koppelingen voor de grootboekrekeningen ophalen, iets dat via de Snelstart lokale gateway niet mogelijk is.\r\n";
        /// <summary>
        /// Settings last loaded by getLoginSettings; SnelstartLogout reads them.
        /// </summary>
        clsGWayLoginSettings LoginSettings { get; set; }
        /// <summary>
        /// Written only by GetSnelstartVersion; it stays false until a version check succeeds.
        /// </summary>
        bool snelStartInstalled { get; set; }
        /// <summary>
        /// Filled only when creating the gateway throws, so a non-empty value means SnelStart was
        /// never assigned.
        /// </summary>
        public string SnelstartErrorMessage { get; set; }
        /// <summary>
        /// Stays null if its construction threw; later calls through it then fail inside the
        /// callers' try blocks.
        /// </summary>
        public clsGWaySnelStart SnelStart { get; set; }
        /// <summary>
        /// Built from the data directory, "\out", the session id and ".xml.xaf"; session id "abc"
        /// gives &lt;datadir&gt;\outabc.xml.xaf.
        /// </summary>
        public string outputFile { get; set; }
        /// <summary>
        /// Name/value table where every login setting row lives; all SQL in this class targets it.
        /// </summary>
        static readonly string parameterTabel = "tblApplicatieParameters";
        BRANODEX.DataBase DB { get; set; }
        #endregion
        #region Constructor
        /// <summary>
        /// The order matters: SessieID must exist before outputFile is built, and DB before
        /// addApplicationIDs. The gateway comes last so the database side is ready even when the
        /// gateway fails.
        /// </summary>
        public SnelStartConnector(int klantId = 0, int medewerkerId = 0, bool allUsers = false, PMConnectApplicatieID localAppId = PMConnectApplicatieID.Snelstart_Com_Gateway) {
            KlantId = klantId;
            MedewerkerId = medewerkerId;
            AllUsers = allUsers;
            appId = localAppId;
            SessieID = helpers.algemeen.getSessieId();
            outputFile = helpers.algemeen.getDataDir() + @"\" + @"out" + SessieID + ".xml.xaf";
            DB = new BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);
            addApplicationIDs();
            // Never throws; a failure only shows up later through SnelstartErrorMessage.
            InitializeSnelstartGateway();
        }
        /// <summary>
        /// Both catch branches build the same message: the install explanation, the exception
        /// message, then the inner exception. TypeInitializationException is what the runtime
        /// raises when a type's static initialisation fails, so it is handled as its own case.
        /// </summary>
        private void InitializeSnelstartGateway() {
            try {
                SnelStart = new clsGWaySnelStart();
            } catch (TypeInitializationException snelStartGatewayNETError) {
                SnelstartErrorMessage = string.Format("{0}\r\nHieronder treft u de foutmelding aan die de Snelstart gateway teruggeeft\r\n========================================================================\r\n{1}\r\n-------------------------call stack-------------------------------------\r\n{2}\r\n", installatieFoutMelding, snelStartGatewayNETError.Message, snelStartGatewayNETError.InnerException);
            } catch (Exception error) {
                SnelstartErrorMessage = string.Format("{0}\r\nHieronder treft u de foutmelding aan die de Snelstart gateway teruggeeft\r\n========================================================================\r\n{1}\r\n-------------------------call stack-------------------------------------\r\n{2}\r\n", installatieFoutMelding, error.Message, error.InnerException);
            }
        }
        /// <summary>
        /// Safe to run on every construction. Each statement inserts its row only when the subquery
        /// finds no row with that ID (an empty subquery yields NULL). IDENTITY_INSERT is switched
        /// on just around the insert because the ID column is given an explicit value.
        /// </summary>
        private void addApplicationIDs() {
            DB.ExecSQL(@"
IF(SELECT ID FROM tblApplicaties WHERE ID = 5) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (5, 'SNCGBB', 'Snelstart .Net ComGateway Bb')
SET IDENTITY_INSERT tblApplicaties OFF
END
");
            DB.ExecSQL(@"
IF(SELECT ID FROM tblApplicaties WHERE ID = 6) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (6, 'SNCGPM', 'Snelstart .Net ComGateway PmRecord')
SET IDENTITY_INSERT tblApplicaties OFF
END
");
            DB.ExecSQL(@"
IF(SELECT ID FROM tblApplicaties WHERE ID = 7) IS NULL
BEGIN
SET IDENTITY_INSERT	tblApplicaties ON
	INSERT INTO tblApplicaties (ID, Code ,Omschrijving)
	VALUES (7, 'SNCGFE', 'Snelstart .Net ComGateway FacturenExport')
SET IDENTITY_INSERT tblApplicaties OFF
END
");
        }
        #endregion
        /// <summary>
        /// Logs in with the administration user and password, switches to the gateway's own
        /// settings for an online administration if one is set, and then opens the administration.
        /// The open call's result becomes ConnectionSucceeded. A failed login returns at once with
        /// a fixed message.
        /// </summary>
        public Models.SnelstartConnectResult TestSettings(clsGWayLoginSettings myLoginSettings) {
            clsGWayLoginSettings loginSettings = myLoginSettings;
            Models.SnelstartConnectResult myConnectResult = new Models.SnelstartConnectResult();
            try {
                var result = SnelStart.Login(loginSettings.prpGWayAdmiUserNameGet, loginSettings.prpGWayAdmiUserPasswordGet, false);
                if (result.Succeeded == false) {
                    myConnectResult.ConnectionSucceeded = false;
                    myConnectResult.ErrorMessage = "Het was niet mogelijk om met de opgegeven credentials in te loggen bij Snelstart!";
                    return myConnectResult;
                }
                // When the property is above zero, loginSettings is replaced by what the gateway
                // returns for that online administration id. From here on, the open call and the
                // error text both use the replaced object.
                if (myLoginSettings.OnlineAdministrationIdSet > 0) {
                    loginSettings = SnelStart.GetSettingsForOnlineAdministration(loginSettings.OnlineAdministrationIdGet);
                }
                SnelStart.IsLoggedOn();
                // The administration must be open before the gateway can make an audit file, which
                // is why GetAuditFile calls this method first.
                myConnectResult.ConnectionSucceeded = SnelStart.mtdGWayAdmiOpenenViaLoginSettings(0, loginSettings);
            } catch (Exception error) {
                myConnectResult.ConnectionSucceeded = false;
                // Any exception becomes the error text, followed by the inner exception and
                // several connection fields of loginSettings for diagnosis; the password is not
                // included.
                myConnectResult.ErrorMessage = string.Format("Onderstaande melding is afkomstig van de Snelstart gateway\r\n------------------------------------------------------------------------\r\n{0}", error.Message) + Environment.NewLine + error.InnerException + Environment.NewLine + "OnlineAdministrationIdGet" + loginSettings.OnlineAdministrationIdGet + Environment.NewLine + "prpGWayAdmiUserNameGet" + loginSettings.prpGWayAdmiUserNameGet + Environment.NewLine + "prpGWayDbAdministratieNaamGet" + loginSettings.prpGWayDbAdministratieNaamGet + Environment.NewLine + "prpGWayDbJetFolderGet" + loginSettings.prpGWayDbJetFolderGet + Environment.NewLine + "prpGWayDbSqlConnectTypeWindowsGet" + loginSettings.prpGWayDbSqlConnectTypeWindowsGet + Environment.NewLine + "prpGWayDbSqlServerNameGet" + loginSettings.prpGWayDbSqlServerNameGet + Environment.NewLine + "prpGWayDbSqlUserNameGet" + loginSettings.prpGWayDbSqlUserNameGet + Environment.NewLine + "prpGWayDbTypeJetGet" + loginSettings.prpGWayDbTypeJetGet + Environment.NewLine + "prpGWayDbTypeOmschrijvingGet" + loginSettings.prpGWayDbTypeOmschrijvingGet;
            }
            return myConnectResult;
        }
        /// <summary>
        /// Chooses between insert and update for the three setting rows. Example: AllUsers set and
        /// employee 12. The personal rows of 12 are deleted first, so the first count is 0. If
        /// shared rows exist, update becomes true. Employee becomes 0, so the shared rows are
        /// written. Without AllUsers, existing personal rows are updated, and otherwise new
        /// personal rows are inserted.
        /// </summary>
        public void saveLoginSettings(clsGWayLoginSettings loginSettings, string username, string password, bool allUsers, int relatieId, int medewerkerId = 0, PMConnectApplicatieID appId = PMConnectApplicatieID.Snelstart_Com_Gateway) {
            bool update = false;
            if (loginSettings.AllUsers) {
                removePersonalSettingsSnelstart(medewerkerId, relatieId, appId);
            }
            // Rows already stored under this exact key mean the existing rows are overwritten
            // rather than duplicated.
            if (DB.GetCount(parameterTabel, string.Format("ApplicatieID = {0} AND RelatieID = {1} AND MedewerkerId = {2}", (int)appId, relatieId, medewerkerId)) > 0) {
                update = true;
            } else {
                if (DB.GetCount(parameterTabel, string.Format("ApplicatieID = {0} AND RelatieID = {1} AND MedewerkerId = {2}", (int)appId, relatieId, 0)) > 0 && loginSettings.AllUsers) {
                    update = true;
                }
                // Shared settings are always stored under employee 0, which is the key
                // getLoginSettings falls back to.
                if (loginSettings.AllUsers == true) {
                    medewerkerId = 0;
                }
            }
            // The single update flag applies to all three rows, so the three rows are expected to
            // be present together or absent together.
            addApplicatieparameterRecord("Username", username, false, medewerkerId, relatieId, appId, update);
            // Only the password is encrypted and marked as encrypted; getLoginSettings decrypts it
            // again.
            addApplicatieparameterRecord("Password", EncryptionService.EncryptText(password), true, medewerkerId, relatieId, appId, update);
            addApplicatieparameterRecord("clsGWayLoginSettings", helpers.algemeen.clsGWayLoginSettingsToString(loginSettings), false, medewerkerId, relatieId, appId, update);
        }
        /// <summary>
        /// Returns the response with SessieID, the file location and any error text in FoutMelding.
        /// Most failures are reported there rather than thrown, and later checks may add to earlier
        /// text.
        /// </summary>
        public responseGetAuditFile GetAuditFile(DateTime aanvangsdatum, DateTime einddatum) {
            responseGetAuditFile myAuditFileresponse = new responseGetAuditFile();
            // Returns early only when creating the gateway failed and no later version check has
            // set snelStartInstalled.
            if (snelStartInstalled == false && string.IsNullOrEmpty(SnelstartErrorMessage) == false) {
                myAuditFileresponse.FoutMelding = SnelstartErrorMessage;
                return myAuditFileresponse;
            }
            // Runs on the thread pool and blocks for the result. RequestSnelstartVersionAsync does
            // all its work before returning a completed task, so this is effectively a synchronous
            // call. It also refreshes snelStartInstalled.
            var snelstartVersionResponse = Task.Run(() => RequestSnelstartVersionAsync()).Result;
            if (snelstartVersionResponse.SnelstartInstalled == false) {
                myAuditFileresponse.FoutMelding = snelstartVersionResponse.FoutMelding;
                return myAuditFileresponse;
            }
            // Falls back to the shared settings when this employee has none; a non-empty
            // Foutmelding stops the run.
            LoginSettings = getLoginSettings(KlantId, MedewerkerId, appId);
            if (LoginSettings.Foutmelding != null && LoginSettings.Foutmelding.Length > 0) {
                myAuditFileresponse.FoutMelding = LoginSettings.Foutmelding;
                return myAuditFileresponse;
            }
            myAuditFileresponse.SessieID = SessieID;
            myAuditFileresponse.LocationAuditFile = outputFile;
            // An end date in the future becomes this moment one day ago, for example an end date
            // next month becomes yesterday at the current time.
            if (einddatum > DateTime.Now) {
                einddatum = DateTime.Now.AddDays(-1);
            }
            // Requests the basic ledger XAF type without name and address data, written straight
            // to outputFile.
            var auditfile = new SnelStartGatewayNET.AuditFileSettings() {
                AuditFileVersie = SnelStartGatewayNET.AuditFileType.GbkXafSBasis,
                BeginDatum = aanvangsdatum,
                EindDatum = einddatum,
                DoelFile = myAuditFileresponse.LocationAuditFile,
                NawGegevensOpnemen = false
            };
            try {
                // Logs in and opens the administration first; the gateway is only asked for the
                // file if that succeeds.
                Models.SnelstartConnectResult myConnectResult = TestSettings(LoginSettings);
                if (myConnectResult.ConnectionSucceeded) {
                    SnelStart.AuditfileMaken(auditfile);
                } else {
                    myAuditFileresponse.FoutMelding = myConnectResult.ErrorMessage;
                }
            } catch (Exception error) {
                myAuditFileresponse.FoutMelding = string.Format("Snelstart heeft een foutmelding teruggegeven op het verzoek om een Auditfile aan te maken. Over de betekenis van de foutmelding kunt u met Snelstart contact opnemen. De meest voor de hand liggende oorzaak is dat u geen toegang heeft tot de administratie.\r\n=======================================================\r\n{0}", error.Message);
            }
            // Checked whatever happened before. The text is appended after a newline so an earlier
            // error is kept; with no earlier error, the text starts with that newline.
            if (helpers.algemeen.CheckFileExists(myAuditFileresponse.LocationAuditFile) == false) {
                myAuditFileresponse.FoutMelding += Environment.NewLine + string.Format("Snelstart is gevraagd om een auditfile aan te maken. Waarschijnlijk zijn er geen boekingen aanwezig in de opgevraagde periode. Snelstart heeft namelijk geen auditfile teruggegeven op {0}. Er is geen bestand aangetroffen. Ook is het mogelijk dat u geen schrijfrechten heeft op de opgegeven locatie.", myAuditFileresponse.LocationAuditFile);
            }
            return myAuditFileresponse;
        }
        /// <summary>
        /// Turns the version check into the response GetAuditFile uses. Only a correct install
        /// marks the environment as installed and fit for an audit file. A wrong install type gets
        /// the install explanation, and any other value gets a message that SnelStart could not be
        /// reached.
        /// </summary>
        public Task<responseGetSnelstartVersion> RequestSnelstartVersionAsync() {
            responseGetSnelstartVersion myResponse = new responseGetSnelstartVersion();
            var myVersionResponse = GetSnelstartVersion();
            switch (myVersionResponse.VersionnumberResponseType) {
                case Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartCorrectGeïnstalleerd:
                    myResponse.VersieNr = myVersionResponse.Versionnumber;
                    myResponse.SnelstartInstalled = true;
                    myResponse.GeschiktVoorAuditFile = true;
                    break;
                // Leaves GeschiktVoorAuditFile untouched, so it keeps the response object's
                // initial value.
                case Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartInstallatietypeNietCorrect:
                    myResponse.VersieNr = myVersionResponse.Versionnumber;
                    myResponse.SnelstartInstalled = false;
                    myResponse.FoutMelding = installatieFoutMelding;
                    break;
                case Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartNietAangetroffen:
                default:
                    myResponse.SnelstartInstalled = false;
                    myResponse.GeschiktVoorAuditFile = false;
                    myResponse.FoutMelding = @"Er kon helemaal niet met SnelStart gecommuniceerd worden. Wellicht is SnelStart niet op deze werkplek geïnstalleerd.";
                    break;
            }
            return Task.FromResult(myResponse);
        }
        /// <summary>
        /// Each path overwrites the initial "not found" type. A short version string counts as a
        /// correct install; a string longer than ten characters, or any exception, counts as a
        /// wrong install. For example, an eight-character version gives "Geïnstalleerd is "
        /// followed by the version. The wrong-install branches replace Versionnumber, which drops
        /// that prefix.
        /// </summary>
        public Models.SnelstartVersionNumberResponse GetSnelstartVersion(bool withDescription = true, bool internalCall = false) {
            Models.SnelstartVersionNumberResponse myVersionNumberResponse = new Models.SnelstartVersionNumberResponse {
                VersionnumberResponseType = Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartNietAangetroffen
            };
            // Without the description, Versionnumber starts as null, and appending the version
            // later yields the bare version.
            if (withDescription) { myVersionNumberResponse.Versionnumber = "Geïnstalleerd is "; }
            try {
                var version = SnelStart.prpGWayVersieSnelStartGet();
                if (version.Length > 10) {
                    myVersionNumberResponse.VersionnumberResponseType = Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartInstallatietypeNietCorrect;
                    myVersionNumberResponse.Versionnumber = "Snelstart waarschijnlijk verkeerd geïnstalleerd";
                    snelStartInstalled = false;
                } else {
                    myVersionNumberResponse.VersionnumberResponseType = Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartCorrectGeïnstalleerd;
                    myVersionNumberResponse.Versionnumber += version;
                    snelStartInstalled = true;
                }
            } catch {
                myVersionNumberResponse.VersionnumberResponseType = Models.SnelstartVersionNumberResponse.VersionnumberResponseTypes.SnelstartInstallatietypeNietCorrect;
                myVersionNumberResponse.Versionnumber = "Snelstart is niet, of niet correct, geïnstalleerd";
                snelStartInstalled = false;
            }
            return myVersionNumberResponse;
        }
        /// <summary>
        /// Looks for rows stored under this employee first and then under employee 0. The result is
        /// also kept in LoginSettings for SnelstartLogout. Problems are reported in Foutmelding
        /// rather than thrown.
        /// </summary>
        public clsGWayLoginSettings getLoginSettings(int relatieId, int medewerkerId = 0, PMConnectApplicatieID appId = PMConnectApplicatieID.Snelstart_Com_Gateway) {
            LoginSettings = new clsGWayLoginSettings();
            string clearTextPassword = "";
            string username = "";
            int recordCount = DB.GetCount(parameterTabel, string.Format("ApplicatieID = {0} AND RelatieID = {1} AND MedewerkerId = {2}", (int)appId, relatieId, medewerkerId));
            if (recordCount == 0) {
                // A save writes three shared rows, so a full shared set gives a count of 3; that
                // is above 1 and moves the lookups to employee 0.
                recordCount = DB.GetCount(parameterTabel, string.Format("ApplicatieID = {0} AND RelatieID = {1} AND MedewerkerId = {2}", (int)appId, relatieId, 0));
                if (recordCount > 1) { medewerkerId = 0; }
            }
            if (recordCount < 1) {
                LoginSettings.Foutmelding = "Er is geen SnelStart administratie geselecteerd!";
            } else {
                // Missing Username or Password rows leave empty strings; only a missing settings
                // row is reported as an error.
                ApplicatieParameter myAppparam = getRecord("Username", medewerkerId, relatieId, (int)appId);
                if (myAppparam != null) {
                    username = myAppparam.Waarde;
                }
                myAppparam = getRecord("Password", medewerkerId, relatieId, (int)appId);
                if (myAppparam != null) {
                    clearTextPassword = EncryptionService.DecryptText(myAppparam.Waarde);
                }
                myAppparam = getRecord("clsGWayLoginSettings", medewerkerId, relatieId, (int)appId);
                if (myAppparam != null) {
                    LoginSettings = helpers.algemeen.clsGWayLoginSettingsFromString(myAppparam.Waarde);
                    LoginSettings.prpGWayAdmiUserPasswordSet = clearTextPassword;
                    LoginSettings.prpGWayAdmiUserNameSet = username;
                    LoginSettings.prpGWayAdmiUserPasswordSet = clearTextPassword;
                } else {
                    LoginSettings.Foutmelding = "Er zijn geen geldige connectiegegevens gevonden. Kies opnieuw een administratie.";
                }
                // Marks settings read from employee 0 as shared, so saving them again through
                // saveLoginSettings keeps them under employee 0.
                if (medewerkerId == 0) { LoginSettings.AllUsers = true; }
            }
            return LoginSettings;
        }
        /// <summary>
        /// Reads the administration currently selected in the gateway and rejects two cases. Any
        /// read error triggers a logout. An Azure SQL administration is refused with a pointer to
        /// the online connector.
        /// </summary>
        public Models.SnelstartGetAdministrationResponse GetSnelstartAdministratie() {
            Models.SnelstartGetAdministrationResponse loginResponse = new Models.SnelstartGetAdministrationResponse();
            try {
                loginResponse.GWayLoginSettings = SnelStart.prpGWayLoginSettingsGet;
            } catch (Exception error) {
                loginResponse.Error = true;
                loginResponse.ErrorMessage = string.Format("De Snelstart gateway geeft de volgende foutmelding:\r\n======================================================================\r\n{0}", error.Message);
                SnelstartLogout();
                return loginResponse;
            }
            // With null settings the cast gives null, which never equals the Azure value, so null
            // falls through to the check below.
            if ((int?)loginResponse.GWayLoginSettings?.DatabaseTypeGet == (int)DatabaseType.AzureSql) {
                loginResponse.Error = true;
                loginResponse.ErrorMessage = string.Format("U heeft administratie {0} gekozen. Deze administratie wordt door Snelstart in de Cloud (online) aangeboden.\r\n\r\nHet is niet meer mogelijk dit type administraties met deze BRANODEX Snelstart connector uit te vragen. \r\n\r\nVoor het ophalen van Snelstart Online administraties dient u vanaf juni 2021 gebruik te maken van de BRANODEX Snelstart Online connector. Deze kunt u selecteren in de lijst met FDF instellingen.", loginResponse.GWayLoginSettings.OnlineAdministrationNameGet);
                return loginResponse;
            }
            if (loginResponse.GWayLoginSettings == null) {
                loginResponse.Error = true;
                loginResponse.ErrorMessage = "U heeft geen of geen afwijkende snelstart administratie gekozen!\r\n\r\nUw huidige instellingen blijven behouden.\r\n";
            }
            return loginResponse;
        }
        /// <summary>
        /// Logs out only for settings with an online administration id that are currently logged
        /// on; local administrations need no logout here.
        /// </summary>
        public void SnelstartLogout() {
            if (LoginSettings != null) {
                if (LoginSettings.OnlineAdministrationIdGet > 0) {
                    if (SnelStart.IsLoggedOn()) { SnelStart.LogOut(); }
                }
            }
        }
        /// <summary>
        /// The output file is deleted only when asked, so a caller can keep the audit file after
        /// reading it.
        /// </summary>
        public void removeTempfiles(bool removeOutput) {
            if (removeOutput) { helpers.algemeen.removeFile(outputFile); }
        }
        /// <summary>
        /// Reads one named row for the key and maps its columns. Returns null when no row matches,
        /// which callers test before using Waarde.
        /// </summary>
        private ApplicatieParameter getRecord(string addField, int medewerkerId, int RelatieId, int appId) {
            ApplicatieParameter myParam = new ApplicatieParameter();
            string sql = string.Format("SELECT * FROM {0} WHERE medewerkerID = {1} AND RelatieID = {2} AND ApplicatieID = {3} AND Naam = '{4}' ", parameterTabel, medewerkerId, RelatieId, appId, addField);
            DataRow record = DB.GetRecord(sql);
            if (record != null) {
                myParam.ApplicatieID = (int)record["ApplicatieID"];
                myParam.IsEncrypted = (bool)record["IsEncrypted"];
                myParam.MedewerkerId = (int)record["MedewerkerId"];
                myParam.Naam = record["Naam"].ToString();
                myParam.RelatieID = (int)record["RelatieID"];
                myParam.Waarde = record["Waarde"].ToString();
            } else {
                myParam = null;
            }
            return myParam;
        }
        /// <summary>
        /// Deletes only the three login rows for this key; other names stored under the same key
        /// stay.
        /// </summary>
        public void removePersonalSettingsSnelstart(int medewerkerId, int RelatieId, PMConnectApplicatieID appId) {
            var fields = new[] { "Username", "Password", "clsGWayLoginSettings" };
            foreach (var field in fields) {
                string sql = string.Format("DELETE FROM {0} WHERE ApplicatieId = {1} AND RelatieID = {2} AND MedewerkerId = {3} AND Naam = '{4}'", parameterTabel, (int)appId, RelatieId, medewerkerId, field);
                DB.ExecSQL(sql);
            }
        }
        /// <summary>
        /// Writes one name/value row. For an update, the key plus Naam selects the row; otherwise a
        /// new row is inserted. IsEncrypted is stored as 0 or 1.
        /// </summary>
        private void addApplicatieparameterRecord(string addField, string addValue, bool isEncrypted, int medewerkerId, int RelatieId, PMConnectApplicatieID appId, bool update) {
            var updateValue = new Hashtable() {
                { "ApplicatieId", (int)appId },
                { "RelatieID", RelatieId },
                { "MedewerkerId", medewerkerId },
                { "Naam", addField },
                { "Waarde", addValue },
                { "IsEncrypted", Convert.ToInt32(isEncrypted) }
            };
            if (update) {
                var condition = new Hashtable() {
                    { "ApplicatieID", (int)appId },
                    { "RelatieID", RelatieId },
                    { "MedewerkerId", medewerkerId },
                    { "Naam", addField }
                };
                DB.UpdateRecords(parameterTabel, updateValue, condition);
            } else {
                DB.InsertRecord(parameterTabel, updateValue);
            }
        }
        #region IPMConnector 
        /// <summary>
        /// Both interface members forward to public static methods, so the same values are
        /// available without an instance.
        /// </summary>
        PMConnectorProperties IPMConnector.getConnectorProperties() {
            return getConnectorProperties();
        }
        CurrentFDF IPMConnector.getFDFSettings() {
            return getFDFSettings();
        }
        /// <summary>
        /// The FDF id, name and macro all come from the description attribute of SNELSTART_BbZip;
        /// the name and the macro are different parts split out of it. All other format fields are
        /// empty or fixed.
        /// </summary>
        public static CurrentFDF getFDFSettings() {
            return new CurrentFDF {
                AmountCreditFormat = "",
                AmountDebitFormat = "",
                CodeFormat = "",
                DecimalPoint = ".",
                DescriptionFormat = "",
                FDFID = (int)PmConnectors.SNELSTART_BbZip,
                FDFName = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.SNELSTART_BbZip), DescriptionType.Description),
                Format = (int)eFDFFormat.XMLNotInLine,
                GlobalTag = "",
                HeaderLines = 0,
                InLine = false,
                JournalCodeFormat = "",
                LinkCharacter = "",
                Macro = PmConnectHelperService.splitEnumDescription(PmConnectHelperService.DescriptionAttr(PmConnectors.SNELSTART_BbZip), DescriptionType.ConnectorMacro),
                NumberOfSheets = 1,
                PeriodFormat = "",
                PriorityFormat = "",
                RBEFormat = "",
                RecatFormat = "",
                Remark = "",
                RemarkFormat = "",
                RowTag = "",
                SkipLineFormat = "",
                Version = "",
                VisitedFormat = "",
                YearFormat = ""
            };
        }
        /// <summary>
        /// Fixed connector capabilities: data is saved to the data folder, settings may be kept per
        /// user, and the connector is not used for the trial balance.
        /// </summary>
        public static PMConnectorProperties getConnectorProperties() {
            return new PMConnectorProperties {
                dataSavedToDataFolder = true,
                fdfFormat = eFDFFormat.Fixed,
                EnableSettingsPerUser = true,
                UseFdfSettings = true,
                UseConnectorForSaldiBalans = false
            };
        }
        #endregion
        /// <summary>
        /// Disposes the gateway only when called from Dispose(). Any exception is swallowed,
        /// including when SnelStart was never created, and the object is then marked disposed.
        /// </summary>
        protected virtual void Dispose(Boolean disposing) {
            if (_disposed == true) { return; }
            if (disposing) {
                try { SnelStart.Dispose(); } catch { }
            }
            _disposed = true;
        }

        /// <summary>
        /// Suppresses finalization after disposing, following the standard dispose pattern.
        /// </summary>
        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    }
}
