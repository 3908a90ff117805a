#region Using directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Resources;
using System.Text;
using System.Windows;
using System.Xml;
using BB_Library;
using Microsoft.Reporting.WinForms;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Connect;
using BRANODEX.Connect.AppLogic;
using BRANODEX.Connect.SnelStart;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.Services;
using BRANODEX.Services.Statistics;
using Bb = BRANODEX.Services.Statistics.serviceBbUsageRecord;

#endregion

namespace BRANODEX
{
    /// <summary>
    /// One instance carries the state of one import or report session: the chosen format settings,
    /// connector objects, the usage record and the report window last opened.
    /// </summary>
    public class BBLib
    {
        /// <summary>
        /// Report window opened most recently by a ShowReportViewer overload;
        /// ReportViewer_ReportExport renders from it, so it has to be the window whose export event
        /// is firing.
        /// </summary>
        private frmReportViewer frmRep = null;
        /// <summary>
        /// Set only by Initialize; the methods below use Application.Current.MainWindow as dialog
        /// owner instead.
        /// </summary>
        private Window CurrentWindow;
        /// <summary>
        /// Helper for null-to-default conversions, DataRow-to-Hashtable copies and colon-separated
        /// file parsing, used by the import paths.
        /// </summary>
        private Miscelaneous misc = new Miscelaneous();
        /// <summary>
        /// Read through MustDeleteBoekingen to set writePortion: when true an account-scheme import
        /// replaces the company's scheme instead of merging into it, and a Real balance import
        /// deletes all priorities of the period instead of only priority 0.
        /// </summary>
        public bool DeleteBoekingen;
        /// <summary>
        /// Relation passed to the document registration window when a report is exported; -1 means
        /// none, as the leadsheet overload sets when its parameters lack a "relatie" key.
        /// </summary>
        private int RelatieID = -1;
        /// <summary>
        /// Start folder for the open and save dialogs; ExportData reloads it from configuration and
        /// writes back whatever folder the user ends up in.
        /// </summary>
        public string OpslagPad = "";
        /// <summary>
        /// Configuration section and subsection under which ExportData stores the "ExportBestanden"
        /// folder.
        /// </summary>
        private readonly string Section = "TordeLix";
        private readonly string SubSection = "BestandsLocaties";

        /// <summary>
        /// Creates a fresh usage record and runs Initialize without an owner window.
        /// </summary>
        public BBLib()
        {
            this.BbUsageRecord = new Bb();
            Initialize(null);
        }

        /// <summary>
        /// Same as the parameterless constructor but keeps the given window.
        /// </summary>
        public BBLib(Window window)
        {
            this.BbUsageRecord = new Bb();
            Initialize(window);
        }

        /// <summary>
        /// Puts the per-session state in its start values; ImportData later replaces snelStartParms
        /// with its own argument, which may be null, so every later check on it tests for null
        /// first.
        /// </summary>
        private void Initialize(Window window)
        {
            this.CurrentWindow = window;
            UserID = 0;
            this.currentFDF = null;
            this.BridgeSchemeLinkExists = true;
            this.snelStartParms = new SnelstartParms();
        }

        /// <summary>
        /// Wrapper kept as the single place where writePortion reads the DeleteBoekingen flag.
        /// </summary>
        private bool MustDeleteBoekingen()
        {
            return this.DeleteBoekingen;
        }

        /// <summary>
        /// Passes null for parameters and progress callback to the full overload, which then throws
        /// BBParameterException, so this form cannot complete an import.
        /// </summary>
        public bool ImportData(DataSource dataSource)
        {
            return ImportData(dataSource, null, null, null, null, null, "0", false, null);
        }

        /// <summary>
        /// Supplies a do-nothing progress callback so that the func.DynamicInvoke calls in the full
        /// overload have a target.
        /// </summary>
        public bool ImportData(DataSource dataSource, Hashtable parameters)
        {
            return ImportData(dataSource, parameters, new Action<int, int>((current, total) => { }), null, null, null, "0", false, null);
        }

        /// <summary>
        /// The delegate must accept two ints (current, total) because the import invokes it as
        /// func.DynamicInvoke(index, count).
        /// </summary>
        public bool ImportData(DataSource dataSource, Hashtable parameters, Delegate func)
        {
            return ImportData(dataSource, parameters, func, null, null, null, "0", false, null);
        }

        /// <summary>
        /// Returns true when the import ran (or for Balance, whatever ImportBalance returns) and
        /// false when the user cancels or a check fails with a dialog already shown; missing
        /// database, company or period keys throw instead. userName, password, administration and
        /// naBoeken are not read here.
        /// </summary>
        public bool ImportData(DataSource dataSource, Hashtable parameters, Delegate func, Window window,
                               string userName = null, string password = null, string administration = "0", bool naBoeken = false,
            SnelstartParms snelStartParameters = null)
        {
            // All queries and the batch run on Database, so it must be assigned before importing.
            if (this.Database == null)
                throw new BBInvalidDataBaseException("No database provided to this class");

            // Enum.IsDefined rejects integers cast to DataSource that have no named member.
            if (!Enum.IsDefined(typeof (DataSource), dataSource))
                throw new ArgumentException(
                    string.Format("DataSource Not Defined: {0}", dataSource),
                    "dataSource");

            // The parameters must at least contain "CompanyID"; Balance also needs "Year",
            // "Period" and "RBE", and any call with more than one key needs "Medewerker" and
            // "fdfId" for the connector step.
            if (parameters == null)
                throw new BBParameterException();

            if (!parameters.ContainsKey("CompanyID"))
                throw new BBCompanyException();

            // The company id is concatenated into the SQL text below, so its ToString form has to
            // be a plain number.
            var companyId = parameters["CompanyID"].ToString();

            this.currentFDF = null;
            this.snelStartParms = snelStartParameters;
            var zoekCode = "";
            var exportTable = new DataTable("ExportTabel");
            var tSql = new StringBuilder();
            // Default layout: the company's format id sits in klanten.FDFID and the search code
            // comes from tblNAW joined on RelatieID.
            var fdfSql = "SELECT bb_fdf.* FROM bb_fdf, klanten WHERE RelatieID = " + companyId + " AND klanten.FDFID = bb_fdf.FDFID";
            var paramMutatieSql = "SELECT tblNAW.Zoekcode, klanten.* FROM tblNAW, klanten WHERE tblNAW.RelatieID = klanten.RelatieID AND klanten.RelatieID = " + companyId;
            // When klanten has no FDFID column the same data is read from bb_company, where
            // CompanyID plays the role of RelatieID.
            if (!this.Database.ColumnExists("klanten", "FDFID"))
            {
                fdfSql = "SELECT bb_fdf.* FROM bb_fdf, bb_company WHERE CompanyID = " + companyId + " AND bb_company.FDFID = bb_fdf.FDFID";
                paramMutatieSql = "SELECT tblNAW.Zoekcode, bb_company.* FROM tblNAW, bb_company WHERE tblNAW.RelatieID = bb_company.CompanyID AND bb_company.CompanyID = " + companyId;
            }
            Hashtable fdfSettings = new Hashtable();
            var klantenFdfSettings = new Hashtable();
            var bbSettings = new Hashtable();
            // GetRecord fills the given Hashtable with the columns of the first result row and
            // returns that row; fdfRecord is passed on to the decimal-point check and the
            // connector step.
            var dataRow = this.Database.GetRecord("SELECT * FROM bb_settings", bbSettings);
            var ht = this.Database.GetRecord(paramMutatieSql, klantenFdfSettings);
            var fdfRecord = this.Database.GetRecord(fdfSql, fdfSettings);

            // A file-based format whose row has an empty column 25 stops the import with a dialog;
            // connector formats and a null row pass.
            if (!checkIfDecimalPointIsSelected(parameters, fdfRecord))
            {
                Show.Dialog.Error("Voor de gekozen FdF is het decimaalteken niet ingevuld. Pas uw FdF instelling aan!", Application.Current.MainWindow);
                return false;
            }

            // A parameters table holding only "CompanyID" skips the connector and usage-record
            // step; any larger table must carry "Medewerker" as a boxed int because of the direct
            // cast.
            if (parameters.Count != 1)
                if (!doPmConnectFdfActions(ref fdfSettings, ref fdfRecord, parameters, (int)parameters["Medewerker"]))
                    return false;

            // Zoekcode prefixes the table names below; when the company query found no row the key
            // is absent and ToString on the null value throws.
            zoekCode = ht["Zoekcode"].ToString();
            var filters = new[] { "xml" };

            var fileName = "";

            // writePortion means "replace" rather than "merge": it starts true, a Real balance
            // follows DeleteBoekingen, and Budget or Estimated balances always merge (keep rows
            // with a priority other than 0).
            var writePortion = true;
            if (dataSource == DataSource.Balance)
            {
                if (((BalanceType)parameters["RBE"]) == BalanceType.Real)
                    writePortion = this.MustDeleteBoekingen();
                else
                    writePortion = false;
            }

            // Names the working table and chooses the extensions offered in the open dialog;
            // BridgeScheme keeps the "xml" default.
            switch (dataSource)
            {
                case DataSource.Accountscheme:
                    exportTable.TableName = zoekCode + "-RekeningSchema";
                    writePortion = this.MustDeleteBoekingen();
                    break;
                case DataSource.Balance:
                    // Year and Period must be present; with fewer than three keys in total the
                    // call returns false without a message.
                    if (!parameters.ContainsKey("Year")) throw new BBYearException();
                    if (!parameters.ContainsKey("Period")) throw new BBPeriodException();

                    if (parameters.Count < 3) return false;
                    exportTable.TableName = zoekCode + "-Balans-" + parameters["Year"] + "-" + parameters["Period"];
                    var dataModelType = eFDFFormat.Text; // Het standaard datamodel

                    ht = this.Database.GetRecord(paramMutatieSql, klantenFdfSettings);

                    // An audit file layout is chosen when the client's XmlAuditFile flag is above
                    // 0, when the connector delivers an audit file, or when snelStartParms is
                    // selected; only otherwise is the stored format looked up and its Format
                    // number used.
                    if ((klantenFdfSettings["XmlAuditFile"] != null &&
                         klantenFdfSettings["XmlAuditFile"] != DBNull.Value &&
                         Convert.ToInt32(klantenFdfSettings["XmlAuditFile"]) > 0) ||
                        (ConnectCommonApplogic.GetConnectorUsesAuditFile(this.CurrentConnector) ||
                         (this.snelStartParms != null && this.snelStartParms.IsSelected)))
                    {
                        dataModelType = eFDFFormat.AuditFile; // Uitgebreide XML
                    }
                    else
                    {
                        // A null FDFID is passed on as 0; when isValidFDF finds no row the import
                        // stops with a dialog, and on success currentFDF is set for ImportBalance.
                        if (!this.isValidFDF(ht["FDFID"] != null ? (int)ht["FDFID"] : 0, ref fdfSettings))
                        {
                            Show.Dialog.Error("Het financiële data formaat is niet bekend.", Application.Current.MainWindow);
                            return false;
                        }
                        dataModelType = (eFDFFormat)Convert.ToInt32(this.currentFDF.Format);
                    }

                    // An XML format with InLine "N" or "False" is read as child elements per
                    // record (XMLNotInLine) instead of attributes on the row tag.
                    if (dataModelType == eFDFFormat.XML)
                    {
                        if (fdfSettings["InLine"].ToString().ToUpper() == "N" || fdfSettings["InLine"].ToString() == "False")
                            dataModelType = eFDFFormat.XMLNotInLine;
                    }
                    switch (dataModelType)
                    {
                        case eFDFFormat.AuditFile:
                            filters = new[] { "xaf", "xml", "*" };
                            break;
                        case eFDFFormat.Excel:
                            filters = new[] { "xlsx", "xls", "*" };
                            break;
                        case eFDFFormat.Fixed:
                            filters = new[] { "txt", "dat", "*" };
                            break;
                        case eFDFFormat.Text:
                            filters = new[] { "csv", "txt", "*" };
                            break;
                        case eFDFFormat.XML:
                        case eFDFFormat.XMLNotInLine:
                            filters = new[] { "xml", "*" };
                            break;
                    }
                    break;
                case DataSource.Bridge:
                    exportTable.TableName = zoekCode + "-BrugstaatKoppeling";
                    filters = new[] { "xml", "bbr", "*" };
                    break;
            }

            // The file dialog is shown unless the connector writes its own output file; a
            // snelStartParms object that is present but not selected also forces the dialog.
            if (!ConnectCommonApplogic.GetConnectorUsesOutputFile(this.CurrentConnector) ||
                                (this.snelStartParms != null
                                 && !this.snelStartParms.IsSelected))
            {
                var answer =
                    Show.Dialog.SelectFileDialog(
                        this.OpslagPad,
                        filters,
                        "Importeer",
                        "Selecteer het te importeren bestand.");
                // None, Cancel and No end the import with false; any other answer takes the chosen
                // file from Show.Dialog.File.
                switch (answer)
                {
                    case MessageBoxResult.None:
                    case MessageBoxResult.Cancel:
                    case MessageBoxResult.No:
                        return false;
                }

                fileName = Show.Dialog.File;
            }
            else
            {
                // Connector imports take the file from snelStartParms.AuditfileLocation when a
                // method is set, otherwise from the output file the connector app logic reported.
                if (this.snelStartParms != null && this.snelStartParms.snelstartMethode != SnelstartMethodes.Unknown)
                {
                    fileName = this.snelStartParms.AuditfileLocation;
                }
                else
                {
                    fileName = this.currentConnectAppLogic.ConnectorProperties.CurrentOutputFile;
                }
            }

            // exportBuffer receives the file contents for account-scheme and bridge imports;
            // readerErrorMessage takes the reader's message as {0}.
            var exportBuffer = new DataTable();
            var readerErrorMessage = "Er is een fout opgetreden bij het inlezen van het bestand:\r\n\r\n{0}";
            // Shown when ImportBalance throws BBInvalidDataException; {0} gets the exception
            // message.
            var errorMessage =
                "Er is een fout opgetreden bij het inlezen van de saldibalans. \r\n\r\n" +
                "    - Heeft u de goede FDF (Financial Data Format) geselecteerd in de eigenschappen? \r\n" +
                "    - Is de definitie van de FDF wel overeenkomstig met de layout van het bestand?\r\n" +
                "    - Heeft u het goede importbestand gekozen?\r\n\r\n" +
                "De fout die het systeem heeft teruggegeven is:\r\n\r\n{0}";
            switch (dataSource)
            {
                // The account-scheme file must be a DataTable XML (such as ExportData writes with
                // its schema) holding JournalCode and Description columns; anything else shows
                // "Verkeerde bestandsindeling" and returns false.
                case DataSource.Accountscheme:
                    try
                    {
                        exportBuffer.ReadXml(fileName);
                    }
                    catch (XmlException x)
                    {
                        Show.Dialog.Error(string.Format(readerErrorMessage, x.Message), Application.Current.MainWindow);
                        return false;
                    }
                    if (exportBuffer.Columns.Contains("JournalCode") &&
                                        exportBuffer.Columns.Contains("Description"))
                    {
                        writePortion = this.MustDeleteBoekingen();
                        // Files without an RgsCode column get an empty one, so that
                        // schemeRow["RgsCode"] below yields DBNull instead of throwing.
                        if (!exportBuffer.Columns.Contains("RgsCode")) exportBuffer.Columns.Add("RgsCode", typeof(string));
                        break;
                    }
                    Show.Dialog.Error(string.Format(readerErrorMessage, "Verkeerde bestandsindeling"), Application.Current.MainWindow);
                    return false;
                case DataSource.Bridge:
                    // The bridge file's extension decides its layout: any extension containing
                    // "bbr" is read as a colon-separated text file, everything else as DataTable
                    // XML.
                    var inFile = new FileInfo(fileName);
                    try
                    {
                        inFile = new FileInfo(fileName);
                    }
                    catch (XmlException x)
                    {
                        throw new FileFormatException(x.Message, x);
                    }
                    if (inFile.Extension.ToLower().IndexOf("bbr") > -1)
                    {
                        // The first two columns of the colon-separated file are renamed so both
                        // layouts expose JournalCode and BridgeCode.
                        exportBuffer =
                                                this.misc.ParseCSVFile(fileName, ':', false);
                        exportBuffer.Columns[0].ColumnName = "JournalCode";
                        exportBuffer.Columns[1].ColumnName = "BridgeCode";
                    }
                    else
                    {
                        try
                        {
                            exportBuffer.ReadXml(fileName);
                        }
                        catch (XmlException x)
                        {
                            Show.Dialog.Error(string.Format(readerErrorMessage, x.Message), Application.Current.MainWindow);
                            return false;
                        }
                        // An XML bridge file must carry both JournalCode and BridgeCode columns,
                        // otherwise the import stops with a format message.
                        if (!(exportBuffer.Columns.Contains("JournalCode") &&
                              exportBuffer.Columns.Contains("BridgeCode")))
                        {
                            Show.Dialog.Error(string.Format(readerErrorMessage, "Bestandsindeling is niet correct."), Application.Current.MainWindow);
                            return false;
                        }
                    }
                    break;
            }

            // talen lists every language; languageID is the language from bb_settings, "NL" being
            // the fallback given to GetValue.
            var talen = new DataTable();
            this.Database.GetData("SELECT LanguageID FROM bb_languages", talen);
            var languageID = (string)this.Database.GetValue("LanguageID", "bb_settings", (object)"NL");

            // Clears statements left from an earlier call so the batch executed below holds only
            // this import.
            this.Database.ClearBatch();
            switch (dataSource)
            {
                case DataSource.Accountscheme:
                    var tSql1 = new StringBuilder();
                    var tSql2 = new StringBuilder();
                    var tSql3 = new StringBuilder();
                    var accountSchemeImport = new DataTable();
                    var bridgeSchemeImport = new DataTable();
                    var balanceImport = new DataTable();

                    // In merge mode the current scheme is loaded to tell existing journal codes
                    // from new ones.
                    if (!writePortion)
                    {
                        tSql1.AppendFormat("SELECT * FROM bb_Accountscheme WHERE CompanyID = {0}", companyId);
                        this.Database.GetData(tSql1.ToString(), accountSchemeImport);
                    }

                    // Bridge and balance rows are read before their deletes are queued so that
                    // rows whose journal code still occurs in the new scheme can be inserted again
                    // afterwards.
                    tSql2.AppendFormat("SELECT * FROM bb_bridge WHERE CompanyID = {0}", companyId);
                    tSql3.AppendFormat("SELECT * FROM bb_balance WHERE CompanyID = {0}", companyId);
                    this.Database.GetData(tSql2.ToString(), bridgeSchemeImport);
                    this.Database.GetData(tSql3.ToString(), balanceImport);

                    var bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_accountscheme");
                    // Replace mode queues a delete of the company's whole account scheme before
                    // the inserts.
                    if (writePortion)
                    {
                        bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_accountscheme");
                        bAction.condition.Add("CompanyID", Convert.ToInt32(companyId));
                        this.Database.BatchStatements.Add(bAction);
                    }
                    // Bridge and balance rows of the company are always deleted; the loops further
                    // down re-insert only the rows that still match the imported scheme.
                    bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_bridge");
                    bAction.condition.Add("CompanyID", Convert.ToInt32(companyId));
                    this.Database.BatchStatements.Add(bAction);
                    bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_balance");
                    bAction.condition.Add("CompanyID", Convert.ToInt32(companyId));
                    this.Database.BatchStatements.Add(bAction);

                    int rowIndex = 0;
                    // Rows lacking a journal code or description are skipped but still advance the
                    // progress count.
                    foreach (DataRow schemeRow in exportBuffer.Rows)
                    {
                        func.DynamicInvoke(rowIndex++, exportBuffer.Rows.Count);
                        if (schemeRow["JournalCode"] == DBNull.Value || schemeRow["Description"] == DBNull.Value) continue;
                        // A new journal code is inserted once per language, taking LanguageID from
                        // the language row and the settings language when that value is null.
                        foreach (DataRow row in talen.Rows)
                        {
                            var importLang = true;
                            if (!writePortion)
                            {
                                // The existence check uses the settings language, not the language
                                // of the loop row, so a code already present gets one edit of
                                // LastImportedDescription and RgsCode and the break skips every
                                // insert. Quotes are doubled to keep the DataTable.Select literal
                                // intact.
                                if (accountSchemeImport.Select("JournalCode = '" + schemeRow["JournalCode"].ToString().Replace("'", "''") + "' AND LanguageID = '" + languageID + "'").Length > 0)
                                {
                                    importLang = false;
                                    bAction = new DataBase.BatchStatement(DataBase.Actions.Edit, "bb_accountscheme");
                                    bAction.condition.Add("CompanyID", Convert.ToInt32(companyId));
                                    bAction.condition.Add("JournalCode", schemeRow["JournalCode"].ToString());
                                    bAction.condition.Add("LanguageID", languageID);
                                    bAction.fields.Add("LastImportedDescription", schemeRow["Description"].ToString());
                                    bAction.fields.Add("RgsCode", schemeRow["RgsCode"]);
                                    this.Database.BatchStatements.Add(bAction);
                                    break;
                                }
                            }
                            if (!importLang) continue;
                            bAction = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_accountscheme");
                            bAction.fields.Add("CompanyID", Convert.ToInt32(companyId));
                            bAction.fields.Add("JournalCode", schemeRow["JournalCode"].ToString());
                            bAction.fields.Add("Description", schemeRow["Description"].ToString());
                            // Fresh rows start without ReportingCode and LastImportedDescription;
                            // the file's Description becomes the working description.
                            bAction.fields.Add("ReportingCode", null);
                            bAction.fields.Add("LanguageID", (string)this.misc.NullValue(row["LanguageID"], languageID));
                            bAction.fields.Add("InsertLanguageID", languageID);
                            bAction.fields.Add("LastImportedDescription", null);
                            bAction.fields.Add("RgsCode", schemeRow["RgsCode"]);
                            this.Database.BatchStatements.Add(bAction);
                        }
                    }
                    rowIndex = 0;
                    // Re-queues each saved bridge row whose journal code appears in the imported
                    // file; DataRow2HashTable copies all of its columns as insert fields.
                    foreach (DataRow dataRow1 in bridgeSchemeImport.Rows)
                    {
                        func.DynamicInvoke(rowIndex++, bridgeSchemeImport.Rows.Count);
                        if (exportBuffer.Select("JournalCode = '" + dataRow1["JournalCode"].ToString().Replace("'", "''") + "'").Length != 0)
                        {
                            bAction = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_bridge");
                            bAction.fields = this.misc.DataRow2HashTable(dataRow1);
                            this.Database.BatchStatements.Add(bAction);
                        }
                    }
                    rowIndex = 0;
                    // Same pruning for balance rows: amounts survive only for journal codes still
                    // in the new scheme.
                    foreach (DataRow dataRow2 in balanceImport.Rows)
                    {
                        func.DynamicInvoke(rowIndex++, balanceImport.Rows.Count);
                        if (exportBuffer.Select("JournalCode = '" + dataRow2["JournalCode"].ToString().Replace("'", "''") + "'").Length != 0)
                        {
                            bAction = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_balance");
                            bAction.fields = this.misc.DataRow2HashTable(dataRow2);
                            this.Database.BatchStatements.Add(bAction);
                        }
                    }

                    // Runs the deletes, edits and inserts queued above in the single batch,
                    // reporting progress through func.
                    this.Database.ExecuteBatch(func);
                    Show.Dialog.Information("Het rekeningschema is geïmporteerd.");
                    break;
                case DataSource.Balance:
                    // writePortion is passed as NewBalance; ImportBalance runs its own batch and
                    // its result is returned directly, so the final progress call at the end of
                    // this method is not reached for balances.
                    try
                    {
                        return this.ImportBalance(
                            fileName,
                            (BalanceType)parameters["RBE"],
                            writePortion,
                            Convert.ToInt32(parameters["CompanyID"]),
                            Convert.ToInt32(parameters["Year"]),
                            Convert.ToInt32(parameters["Period"]),
                            func);
                    }
                    catch (BBInvalidDataException x)
                    {
                        Show.Dialog.Error(string.Format(errorMessage, x.Message), Application.Current.MainWindow);
                        return false;
                    }
                    catch (XmlException x)
                    {
                        this.Database.BatchStatements.Clear();
                        Show.Dialog.Error(string.Format(readerErrorMessage, x.Message), Application.Current.MainWindow);
                        return false;
                    }
                    catch (SystemException x)
                    {
                        this.Database.BatchStatements.Clear();
                        Show.Dialog.Error("Het bestand is niet gevonden of fout bij het lezen. - " + x.Message, Application.Current.MainWindow);
                        return false;
                    }
                case DataSource.Bridge:
                    // A bridge import replaces all bridge links of the company with the rows in
                    // the file.
                    bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_bridge");
                    bAction.condition.Add("CompanyID", Convert.ToInt32(companyId));
                    this.Database.BatchStatements.Add(bAction);

                    rowIndex = 0;
                    foreach (DataRow bRow in exportBuffer.Rows)
                    {
                        func.DynamicInvoke(rowIndex++, exportBuffer.Rows.Count);
                        // Rows without both codes are skipped but still count for progress.
                        if (bRow["JournalCode"] == DBNull.Value || bRow["BridgeCode"] == DBNull.Value)
                            continue;
                        bAction = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_bridge");
                        bAction.fields.Add("CompanyID", Convert.ToInt32(companyId));
                        bAction.fields.Add("JournalCode", bRow["JournalCode"].ToString());
                        bAction.fields.Add("BridgeCode", bRow["BridgeCode"].ToString());
                        this.Database.BatchStatements.Add(bAction);
                    }
                    this.Database.ExecuteBatch(func);
                    Show.Dialog.Information("De brugstaat is geïmporteerd.");
                    break;
                // Queues a delete of every bb_bridgescheme row when writePortion is set; no rows
                // are read or inserted for this source here.
                case DataSource.BridgeScheme:
                    if (writePortion)
                    {
                        bAction = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_bridgescheme");
                        this.Database.BatchStatements.Add(bAction);
                    }
                    Show.Dialog.Information("Het brugschema is geïmporteerd.");
                    break;
            }
            // Reports (0, 0) to the progress callback after a non-balance import.
            func.DynamicInvoke(0, 0);
            return true;
        }

        /// <summary>
        /// Without parameters only DataSource.BridgeScheme can proceed; the other sources throw
        /// BBParameterException.
        /// </summary>
        public bool ExportData(DataSource dataSource)
        {
            return ExportData(dataSource, null);
        }

        /// <summary>
        /// Writes the selected data of one company to an XML file chosen by the user; false means
        /// the dialog was cancelled or a Balance call had too few parameters.
        /// </summary>
        public bool ExportData(DataSource dataSource, Hashtable parameters)
        {
            string companyId;
            // Company-bound sources require "CompanyID"; the bridge scheme is shared, so its
            // company id is optional.
            if (dataSource != DataSource.BridgeScheme)
            {
                if (parameters == null)
                    throw new BBParameterException();

                if (!parameters.ContainsKey("CompanyID"))
                    throw new BBCompanyException();
                companyId = parameters["CompanyID"].ToString();
            }
            else
                companyId = parameters == null ? null : parameters["CompanyID"].ToString();

            var zoekCode = "";
            var exportTable = new DataTable("ExportTabel");
            var tSql = new StringBuilder();
            // The search code only prefixes the table name; without a company it stays empty.
            if (companyId != null)
                zoekCode = this.Database.GetValue("zoekcode", "tblNAW", "RelatieID = " + companyId, "Algemeen").ToString();
            var languageID = this.Database.GetValue("LanguageID", "bb_settings", (object)"NL").ToString();
            switch (dataSource)
            {
                case DataSource.Accountscheme:
                    exportTable.TableName = zoekCode + "-RekeningSchema";
                    break;
                case DataSource.Balance:
                    // Balance exports need Year and Period keys and at least three parameters in
                    // total.
                    if (!parameters.ContainsKey("Year")) throw new BBYearException();
                    if (!parameters.ContainsKey("Period")) throw new BBPeriodException();

                    if (parameters.Count < 3) return false;
                    exportTable.TableName = zoekCode + "-Balans-" + parameters["Year"] + "-" + parameters["Period"];
                    break;
                case DataSource.Bridge:
                    exportTable.TableName = zoekCode + "-BrugstaatKoppeling";
                    break;
            }

            // Starts in the folder saved under ExportBestanden, falling back to the data path.
            this.OpslagPad = ConfigService.Current.GetVariable<string>(this.Section, this.SubSection,
                           "ExportBestanden", ConfigService.Current.DataPath);

            var answer = Show.Dialog.SaveFileDialog(this.OpslagPad, null,
                                               new[] { "xml", "*" },
                                               "Exporteer",
                                               "Kies een map en geef een bestandsnaam om de export in op te slaan.",
                                               false,
                                               Application.Current.MainWindow);

            // The folder is remembered before the answer is checked, so it is stored even when the
            // user cancels.
            if (this.OpslagPad != Show.Dialog.DefaultFolder)
            {
                this.OpslagPad = Show.Dialog.DefaultFolder;
                ConfigService.Current.SetVariable(this.Section, this.SubSection, "ExportBestanden", this.OpslagPad);
            }

            if (!(answer == MessageBoxResult.OK))
                return false;
            var fileName = Show.Dialog.File;

            switch (dataSource)
            {
                // Account schemes are exported in the settings language only, with DISTINCT over
                // code, description and RGS code.
                case DataSource.Accountscheme:
                    tSql.AppendFormat("SELECT distinct JournalCode, Description, RgsCode FROM bb_accountscheme " +
                                             "WHERE CompanyID = {0} AND LanguageID = '{1}'", companyId, languageID);
                    break;
                case DataSource.Balance:
                    tSql.AppendFormat("SELECT * FROM bb_balance WHERE CompanyID = {0} " +
                                             "AND Year = {1} AND Period = {2}",
                                             companyId, parameters["Year"], parameters["Period"]);
                    break;
                case DataSource.Bridge:
                    tSql.AppendFormat("SELECT JournalCode, BridgeCode FROM bb_bridge WHERE CompanyID = {0}",
                                             companyId);
                    break;
                case DataSource.BridgeScheme:
                    // The bridge scheme is exported for the settings language without a company
                    // filter.
                    tSql.AppendFormat(
                       String.Format("SELECT * FROM bb_bridgescheme WHERE LanguageID = '{0}'", languageID));
                    break;
            }
            this.Database.GetData(tSql.ToString(), exportTable);

            // WriteSchema embeds the table schema, which lets ImportData's ReadXml rebuild the
            // same columns; the table name (empty search code gives e.g. "-RekeningSchema")
            // becomes the XML element name.
            exportTable.WriteXml(Show.Dialog.File, XmlWriteMode.WriteSchema);
            Show.Dialog.Information("Export is opgeslagen in " + Show.Dialog.File + ".", Application.Current.MainWindow);
            return true;
        }

        /// <summary>
        /// Opens the multi-year balance report window modally; item "A", "J", "H" or "F" (any case)
        /// picks a specific report, any other value or null leaves the window's own choice.
        /// </summary>
        public void ShowReportViewer(DataTable Balans,
                                                   NewDataSet.MeerJarenBalansDataTable Prepared,
                                                   string Bedrijfsnaam,
                                                   string Zoekcode, int Jaar, int Periode, string Gebruiker, int relatie,
                                                   string item = null)
        {
            this.RelatieID = relatie;
            this.frmRep =
                                new frmReportViewer(Balans, Prepared, Bedrijfsnaam, Zoekcode, Jaar, Periode, Gebruiker);
            if (item != null)
            {
                switch (item.ToUpper())
                {
                    case "A":
                        this.frmRep.ShowAllesReport();
                        break;
                    case "J":
                        this.frmRep.ShowJournaalReport();
                        break;
                    case "H":
                        this.frmRep.ShowHerrubReport();
                        break;
                    case "F":
                        this.frmRep.ShowFiscaalReport();
                        break;
                }
            }
            // The export handler is attached only while the modal window is open and detached once
            // ShowDialog returns.
            frmRep.ReportViewer.ReportExport += this.ReportViewer_ReportExport;
            this.frmRep.ShowDialog();
            frmRep.ReportViewer.ReportExport -= this.ReportViewer_ReportExport;

        }

        /// <summary>
        /// Shows a single-table report: the table is bound under DataSetNaam to the embedded rdlc
        /// named by raportdefinitie.
        /// </summary>
        public void ShowReportViewer(DataTable tabel,
                                                    Hashtable parameters,
                                                    string raportdefinitie,
                                                    string DataSetNaam,
                                                    string Titel, int Relatie)
        {
            this.RelatieID = Relatie;
            // A null table shows nothing, but RelatieID has already been replaced.
            if (tabel == null) return;
            var RptParameters = new List<ReportParameter>();
            var DataSourceElement = new ReportDataSource();
            this.frmRep = new frmReportViewer();
            if (parameters != null)
            {
                // Every value in parameters must be a string because of the cast; these parameters
                // are passed as not visible.
                foreach (string Key in parameters.Keys)
                    RptParameters.Add(new ReportParameter(Key, (string)parameters[Key], false));
            }

            // Titel is added as a visible parameter, but SetParameters is called only when
            // parameters is non-null, so without parameters Titel is not sent either.
            RptParameters.Add(new ReportParameter("Titel", Titel, true));
            DataSourceElement.Name = DataSetNaam;
            DataSourceElement.Value = tabel;
            this.frmRep.Title = Titel;
            this.frmRep.ReportViewer.Reset();
            this.frmRep.ReportViewer.LocalReport.DataSources.Clear();
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(DataSourceElement);
            // The report definition is loaded from embedded resources as
            // "BB_Library.Rapporten.<name>.rdlc".
            this.frmRep.ReportViewer.LocalReport.ReportEmbeddedResource =
                                "BB_Library.Rapporten." + raportdefinitie + ".rdlc";
            this.frmRep.ReportViewer.ShowDocumentMapButton = true;
            this.frmRep.ReportViewer.DocumentMapCollapsed = false;
            this.frmRep.ReportViewer.DocumentMapWidth = 150;
            this.frmRep.ReportViewer.LocalReport.DisplayName = DataSetNaam;
            this.frmRep.ReportViewer.Sort += this.ReportViewer_Sort;
            this.frmRep.ReportViewer.ShowDocumentMapButton = true;

            if (parameters != null)
                this.frmRep.ReportViewer.LocalReport.SetParameters(RptParameters);

            this.frmRep.ReportViewer.ProcessingMode = ProcessingMode.Local;
            this.frmRep.ReportViewer.SetDisplayMode(DisplayMode.PrintLayout);
            this.frmRep.ReportViewer.ZoomMode = ZoomMode.FullPage;

            frmRep.ReportViewer.ReportExport += this.ReportViewer_ReportExport;
            this.frmRep.ShowDialog();
            frmRep.ReportViewer.ReportExport -= this.ReportViewer_ReportExport;
        }

        /// <summary>
        /// Shows a leadsheet report with its five tables; parameters must be non-null because it is
        /// enumerated without a check.
        /// </summary>
        public void ShowReportViewer(LeadsheetData dataset,
                                                  Hashtable parameters,
                                                  string raportdefinitie,
                                                  string titel)
        {
            if (dataset == null) return;
            var omschrijving = "";
            var code = "";
            var periode = "";
            var rptParameters = new List<ReportParameter>();
            this.frmRep = new frmReportViewer();
            this.RelatieID = -1;

            foreach (string Key in parameters.Keys)
            {
                // A "relatie" key (any case) is not a report parameter but the relation id for
                // document registration, and must hold a boxed int.
                if (Key.ToLower() == "relatie")
                    this.RelatieID = (int)parameters[Key];
                else
                {
                    rptParameters.Add(new ReportParameter(Key, (string)parameters[Key], false));
                    if (Key.ToLower() == "omschrijving") omschrijving = (string)parameters[Key];
                    if (Key.ToLower() == "code") code = (string)parameters[Key];
                    if (Key.ToLower() == "periode") periode = (string)parameters[Key];
                }
            }
            // Builds the window title from omschrijving, code and periode: "Kas", "1000" and "P3"
            // give "Kas-1000-P3"; an empty omschrijving falls back to the titel argument.
            if (omschrijving.Trim().Length == 0)
                omschrijving = titel;

            if (code.Trim().Length > 0)
                code = string.Format("-{0}-", code);
            titel = string.Format("{0}{1}{2}", omschrijving, code, periode);

            this.frmRep.Title = titel;
            this.frmRep.ReportViewer.Reset();
            this.frmRep.ReportViewer.LocalReport.DataSources.Clear();
            // The data source names must match the dataset names in the rdlc definition.
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(new ReportDataSource("Balance", dataset.Balance));
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(new ReportDataSource("Aantekeningen", dataset.Aantekeningen));
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(new ReportDataSource("Instructies", dataset.Instructies));
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(new ReportDataSource("Documenten", dataset.Documenten));
            this.frmRep.ReportViewer.LocalReport.DataSources.Add(new ReportDataSource("Opmerkingen", dataset.Opmerking));

            this.frmRep.ReportViewer.LocalReport.ReportEmbeddedResource =
                                "BB_Library.Rapporten." + raportdefinitie + ".rdlc";
            this.frmRep.ReportViewer.Sort += this.ReportViewer_Sort;
            this.frmRep.ReportViewer.ShowDocumentMapButton = true;
            this.frmRep.ReportViewer.LocalReport.DisplayName = titel;

            this.frmRep.ReportViewer.LocalReport.SetParameters(rptParameters);

            this.frmRep.ReportViewer.ProcessingMode = ProcessingMode.Local;
            this.frmRep.ReportViewer.SetDisplayMode(DisplayMode.PrintLayout);
            this.frmRep.ReportViewer.ZoomMode = ZoomMode.FullPage;
            // Rendering errors are shown in a dialog through ReportViewer_ReportError.
            this.frmRep.ReportViewer.ReportError += this.ReportViewer_ReportError;

            this.frmRep.ReportViewer.ProcessingMode = ProcessingMode.Local;
            frmRep.ReportViewer.ReportExport += this.ReportViewer_ReportExport;
            this.frmRep.ShowDialog();
            frmRep.ReportViewer.ReportExport -= this.ReportViewer_ReportExport;
        }

        /// <summary>
        /// Any interactive sort request in a viewer opened here throws NotSupportedException.
        /// </summary>
        private void ReportViewer_Sort(object sender, SortEventArgs eventArgs)
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// Offers to register the exported file: OK or Yes renders the report into the temp folder,
        /// opens the registration window and cancels the viewer's own save; No lets the viewer
        /// export normally; any other answer cancels the export.
        /// </summary>
        private void ReportViewer_ReportExport(object sender, ReportExportEventArgs eventArgs)
        {
            var properties = new QuestionProperties()
            {
                OkButtonText = "Registreren",
                NokButtonText = "Alleen exporteren",
                CancelButtonText = "Annuleren",
                Title = "Bestand registreren in File"
            };
            var owner = new Question
                (
                "Wilt u het bestand registreren in File?",
                properties,
                MessageBoxButton.YesNoCancel);
            owner.ShowDialog();
            switch (owner.QuestionResult)
            {
                case MessageBoxResult.OK:
                case MessageBoxResult.Yes:
                    string mimeType;
                    string encoding;
                    string extension;
                    string[] streamids;
                    Warning[] warnings;
                    // Renders the local report in the format the user chose, returning the bytes
                    // and the matching file extension.
                    var bytes = frmRep.ReportViewer.LocalReport.Render(
                        eventArgs.Extension.Name,
                        null,
                        out mimeType,
                        out encoding,
                        out extension,
                        out streamids,
                        out warnings);

                    // The file is named after the report's DisplayName (DataSetNaam or the
                    // composed title) and FileMode.Create overwrites an earlier file of the same
                    // name.
                    var fullFilePathName = Path.Combine(ConfigService.Current.TempPath, this.frmRep.ReportViewer.LocalReport.DisplayName +
                                                              "." + extension);
                    using (var fs = new FileStream(fullFilePathName, FileMode.Create))
                    {
                        fs.Write(bytes, 0, bytes.Length);
                    }

                    var urw = new DocumentRegistrationWindow();
                    urw.DocumentRegistration.Document.RelationId = this.RelatieID;
                    urw.DocumentRegistration.Document.SourcePath = fullFilePathName;
                    urw.ShowDialog();
                    // The viewer's own save is cancelled because the document has already been
                    // written and registered.
                    eventArgs.Cancel = true;
                    break;
                case MessageBoxResult.No:
                    break;
                default:
                    eventArgs.Cancel = true;
                    break;
            }
        }

        private void ReportViewer_ReportError(object sender, ReportErrorEventArgs eventArgs)
        {
            Show.Dialog.Error(eventArgs.Exception.Message, Application.Current.MainWindow);
        }

        /// <summary>
        /// Converts the three strings with Convert.ToInt32, so non-numeric text throws
        /// FormatException before any query runs.
        /// </summary>
        public DataMatrix GetCurrency(string company, string year, string period)
        {
            return GetCurrency(Convert.ToInt32(company), Convert.ToInt32(year), Convert.ToInt32(period));
        }
        /// <summary>
        /// Returns a matrix of rates indexed by RBE ("R", "B", "E") and by "M", "P" or "B"; null
        /// means the database was missing or a query failed, with the reason in ErrorMessage.
        /// </summary>
        public DataMatrix GetCurrency(int company, int year, int period)
        {
            if (this.Database == null)
            {
                this.ErrorMessage = "No database connection provided";
                return null;
            }

            var currencyTable = new DataTable();
            var tSql = new StringBuilder();
            // Year*100+Period turns year and period into one sortable number, so year 2000 period
            // 4 gives 200004 and every earlier period compares lower; GROUP BY over the rate
            // columns returns one row per distinct rate set with its latest period in MaxFound.
            tSql.AppendFormat(
                        "SELECT " +
                        "       MAX(bb_currency.Year * 100 + bb_currency.Period) AS MaxFound, " +
                        "       bb_currencydescription.CurrencyName, " +
                        "       bb_currency.CurrencyValueP, " +
                        "       bb_currency.CurrencyValueB, " +
                        "       bb_currency.FloatNumber, " +
                        "       bb_currency.RBE " +
                        "  FROM bb_currency, " +
                        "       bb_currencydescription, " +
                        "       bb_company " +
                        " WHERE bb_currency.CurrencyID = bb_currencydescription.CurrencyID " +
                        " AND   bb_currency.CurrencyID = bb_company.CurrencyID " +
                        " AND   bb_company.CompanyID = {0} " +
                        " AND  (bb_currency.Year * 100 + bb_currency.Period) <= ({1} * 100 + {2}) " +
                        " GROUP BY bb_currencydescription.CurrencyName, " +
                        "           bb_currency.CurrencyValueP, " +
                        "           bb_currency.CurrencyValueB, " +
                        "           bb_currency.FloatNumber, " +
                        "           bb_currency.RBE", company, year, period);
            this.Database.GetData(tSql.ToString(), currencyTable);
            // After each query ErrorCount is checked; the error text plus the failing SQL goes to
            // ErrorMessage.
            if (this.Database.ErrorCount > 0)
            {
                this.ErrorMessage = this.Database.GetErrorMessages(false) + tSql.ToString();
                return null;
            }
            // When the company's own currency has no rates up to that period, the query is retried
            // with CurrencyID 'EUR'.
            if (currencyTable.Rows.Count <= 0)
            {
                tSql = new StringBuilder();
                tSql.AppendFormat(
                        "SELECT " +
                        "       MAX(bb_currency.Year * 100 + bb_currency.Period) AS MaxFound, " +
                        "       bb_currencydescription.CurrencyName, " +
                        "       bb_currency.CurrencyValueP, " +
                        "       bb_currency.CurrencyValueB, " +
                        "       bb_currency.FloatNumber, " +
                        "       bb_currency.RBE " +
                        "  FROM bb_currency, " +
                        "       bb_currencydescription, " +
                        "       bb_company " +
                        " WHERE bb_currency.CurrencyID = bb_currencydescription.CurrencyID " +
                        " AND   bb_currency.CurrencyID = 'EUR' " +
                        " AND   bb_company.CompanyID = {0} " +
                        " AND  (bb_currency.Year * 100 + bb_currency.Period) <= ({1} * 100 + {2}) " +
                        " GROUP BY bb_currencydescription.CurrencyName, " +
                        "           bb_currency.CurrencyValueP, " +
                        "           bb_currency.CurrencyValueB, " +
                        "           bb_currency.FloatNumber, " +
                        "           bb_currency.RBE", company, year, period);
                this.Database.GetData(tSql.ToString(), currencyTable);
                if (this.Database.ErrorCount > 0)
                {
                    this.ErrorMessage = this.Database.GetErrorMessages(false) + tSql.ToString();
                    return null;
                }
            }

            var ret = new DataMatrix();

            // Without any rate every entry is 1.0, so amounts keep their value when multiplied.
            if (currencyTable.Rows.Count <= 0)
            {
                ret["R", "M"] = 1.0;
                ret["R", "P"] = 1.0;
                ret["R", "B"] = 1.0;
                ret["B", "M"] = 1.0;
                ret["B", "P"] = 1.0;
                ret["B", "B"] = 1.0;
                ret["E", "B"] = 1.0;
                ret["E", "M"] = 1.0;
                ret["E", "P"] = 1.0;
            }
            else
            {
                // A row's RBE decides which three entries it fills; when several rows share an RBE
                // the last one in table order wins, and null values become 1.0.
                foreach (DataRow row in currencyTable.Rows)
                {
                    switch (row["RBE"].ToString().ToUpper())
                    {
                        case "R":
                            ret["R", "M"] = this.Object2Double(row["FloatNumber"], 1.0);
                            ret["R", "P"] = this.Object2Double(row["CurrencyValueP"], 1.0);
                            ret["R", "B"] = this.Object2Double(row["CurrencyValueB"], 1.0);
                            break;
                        case "B":
                            ret["B", "M"] = this.Object2Double(row["FloatNumber"], 1.0);
                            ret["B", "P"] = this.Object2Double(row["CurrencyValueP"], 1.0);
                            ret["B", "B"] = this.Object2Double(row["CurrencyValueB"], 1.0);
                            break;
                        case "E":
                            ret["E", "M"] = this.Object2Double(row["FloatNumber"], 1.0);
                            ret["E", "P"] = this.Object2Double(row["CurrencyValueP"], 1.0);
                            ret["E", "B"] = this.Object2Double(row["CurrencyValueB"], 1.0);
                            break;
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Converts a database value to double: DBNull or null gives def, numeric types convert
        /// directly, strings that fail to parse and any other type give 0.0.
        /// </summary>
        private double Object2Double(object obj, double def)
        {
            if (obj == DBNull.Value)
                obj = null;

            if (obj == null)
            {
                return def;
            }
            else if (obj is string)
            {
                double retValue;
                if (double.TryParse(((string)obj), out retValue))
                    return retValue;
                else
                    return 0.0;

            }
            else if (obj is DateTime)
            {
                var dtm = (DateTime)obj;
                // A DateTime becomes ToOADate()*86400 plus the hour, minute and second of the day
                // counted in seconds.
                return (dtm.ToOADate() * 60.0 * 60.0 * 24.0) + (dtm.Hour * 60 * 60) + (dtm.Minute * 60) + (dtm.Second);
            }
            else if (obj is Decimal || obj is Double || obj is Single || obj is Int32 || obj is UInt32 || obj is Int64 || obj is UInt64 || obj is Int16 || obj is UInt16)
            {
                return Convert.ToDouble(obj);
            }
            else
            {
                return 0.0;
            }
        }

        /// <summary>
        /// Reads a trial-balance file into bb_balance for one company and period and returns true
        /// once the batch has been attempted; a failing batch is reported only in a dialog. Throws
        /// BBInvalidDataException, with the batch cleared, when no valid line is found. user,
        /// password, administration, naBoeken and omgevingsnaam are not read here.
        /// </summary>
        public bool ImportBalance(string fileName,
                                                BalanceType Type,
                                                bool NewBalance,
                                                int iCompany,
                                                int year,
                                                int period,
                                                Delegate func, string user = null, string password = null, string administration = "0", bool naBoeken = false, string omgevingsnaam = null)
        {
            var dataModelType = eFDFFormat.Text;
            string lineBuffer = null;
            var iWaarden = new ImportWaarden();
            var fdfSql = "SELECT bb_fdf.* FROM bb_fdf, klanten WHERE RelatieID = " + iCompany + " AND klanten.FDFID = bb_fdf.FDFID";
            var paramMutatieSql = "SELECT * FROM klanten WHERE RelatieID = " + iCompany;
            DataRow fdfSettings = null;
            SkipLine skipLine = null;
            XmlNode xmlNode = null;
            Hashtable rowToHash = null;
            DataRow xmlAuditFileRecord = null;
            Input.ExactRecord exactRecord = null;
            var exportBuffer = new DataTable();
            var accountscheme = new DataTable();
            var bridgescheme = new DataTable();
            var dtLanguages = new DataTable();
            // cc holds the currency rates used for each line's CurrencyValue; it is null when
            // GetCurrency failed.
            var cc = this.GetCurrency(iCompany, year, period);
            Hashtable htBatchStatement = new Hashtable();
            Hashtable htSettings = new Hashtable();
            Hashtable htFDF = new Hashtable();
            Hashtable klantenFdfSettings = new Hashtable();
            XmlDocument xBalans = null;
            XmlDocument xAccounts = null;
            this.Database.GetRecord("SELECT * FROM bb_settings", htSettings);
            // fdfSettings here is the klanten row of the company; its FDFID selects the format
            // below.
            fdfSettings = this.Database.GetRecord(paramMutatieSql, klantenFdfSettings);
            // currentFDF, set earlier by isValidFDF or doPmConnectFdfActions, supplies the format
            // settings when the audit-file path below skips the lookup.
            if (this.currentFDF != null)
                htFDF = (Hashtable)this.currentFDF;


            // Same data-model choice as in ImportData, so both agree on the file type.
            if ((klantenFdfSettings["XmlAuditFile"] != null &&
                klantenFdfSettings["XmlAuditFile"] != DBNull.Value &&
                Convert.ToInt32(klantenFdfSettings["XmlAuditFile"]) > 0) ||
                ((this.snelStartParms != null && this.snelStartParms.IsSelected) ||
            ConnectCommonApplogic.GetConnectorUsesAuditFile(this.CurrentConnector)))
            {
                dataModelType = eFDFFormat.AuditFile; // Uitgebreide XML
            }
            else
            {
                // A stored format that cannot be found stops the import with a dialog and false.
                if (!this.isValidFDF(fdfSettings["FDFID"] != null ? (int)fdfSettings["FDFID"] : 0, ref htFDF))
                {
                    Show.Dialog.Error("Het financiële data formaat is niet bekend.", Application.Current.MainWindow);
                    return false;
                }
                dataModelType = (eFDFFormat)Convert.ToInt32(htFDF["Format"]);
            }

            if (dataModelType == eFDFFormat.XML)
            {
                if (htFDF["InLine"].ToString().ToUpper() == "N" || htFDF["InLine"].ToString() == "False")
                    dataModelType = eFDFFormat.XMLNotInLine;
            }

            // Input wraps the file per model: eFDFFormat.ExactOnline takes two XML documents,
            // Excel takes sheet count, header lines and highest column, all other models take the
            // model and the format settings.
            Input importInput;
            if (dataModelType == eFDFFormat.ExactOnline)
            {
                importInput = new Input(xBalans, xAccounts);
            }
            else if (dataModelType == eFDFFormat.Excel)
            {
                // The highest column number configured for any of the thirteen fields, null
                // settings counting as 1; JournalCodeFormat 1, DescriptionFormat 2 and
                // AmountDebitFormat 5 with the rest null give 5.
                var maxValue = Enumerable.Max(new[]{
                    this.misc.Null2Int(htFDF["JournalCodeFormat"], 1), 
                    this.misc.Null2Int(htFDF["DescriptionFormat"], 1), 
                    this.misc.Null2Int(htFDF["AmountDebitFormat"], 1), 
                    this.misc.Null2Int(htFDF["AmountCreditFormat"], 1), 
                    this.misc.Null2Int(htFDF["RgsCodeFormat"], 1), 
                    this.misc.Null2Int(htFDF["YearFormat"], 1), 
                    this.misc.Null2Int(htFDF["PeriodFormat"], 1), 
                    this.misc.Null2Int(htFDF["RBEFormat"], 1), 
                    this.misc.Null2Int(htFDF["PriorityFormat"], 1), 
                    this.misc.Null2Int(htFDF["RemarkFormat"], 1), 
                    this.misc.Null2Int(htFDF["CodeFormat"], 1), 
                    this.misc.Null2Int(htFDF["RecatFormat"], 1), 
                    this.misc.Null2Int(htFDF["VisitedFormat"],1)});
                importInput = new Input(fileName, this.misc.Null2Int(htFDF["NumberOfSheets"], 1), func, Convert.ToInt32(htFDF["HeaderLines"]), maxValue);
            }
            else
                importInput = new Input(fileName, dataModelType, this.currentFDF, func);

            // The first queued statement deletes the period's balance rows; in merge mode
            // (NewBalance false) only priority 0 rows, so manually prioritised lines survive.
            var statementWhereFilterIsApplied = new DataBase.BatchStatement
                                (DataBase.Actions.Delete, "bb_balance");
            statementWhereFilterIsApplied.condition.Add("CompanyID", iCompany);
            statementWhereFilterIsApplied.condition.Add("Year", year);
            statementWhereFilterIsApplied.condition.Add("Period", period);
            if (!NewBalance)
                statementWhereFilterIsApplied.condition.Add("Priority", 0);
            this.Database.BatchStatements.Add(statementWhereFilterIsApplied);

            // Line-based formats skip HeaderLines lines first; Excel handles headers inside Input,
            // and the XML-record models have none.
            var lineBreakChar = "";
            switch (dataModelType)
            {
                case eFDFFormat.AuditFile:
                case eFDFFormat.ExactOnline:
                    break;
                default:
                    if (dataModelType != eFDFFormat.Excel)
                    {
                        for (var headerLineCounter = 1;
                            headerLineCounter <= Convert.ToInt32(htFDF["HeaderLines"]); headerLineCounter++)
                        {
                            if (importInput.eof) continue;
                            lineBuffer = importInput.ReadLine();
                        }
                        // The field separator comes from the format and falls back to the
                        // LinkCharacter in bb_settings when the format has none.
                        if (htFDF["LinkCharacter"] == DBNull.Value)
                            lineBreakChar = htSettings["LinkCharacter"].ToString();
                        else
                            lineBreakChar = htFDF["LinkCharacter"].ToString();
                    }
                    break;
            }

            this.Database.GetData("SELECT * FROM bb_balance WHERE 1=2", exportBuffer);
            // Snapshots of the company's account scheme and of its bridge links with their PLB
            // value; PrepareToInsert looks lines up in them.
            this.Database.GetData("SELECT * FROM bb_accountscheme WHERE CompanyID = " + iCompany, accountscheme);
            this.Database.GetData(
                          "SELECT distinct bb_bridge.*, bb_bridgescheme.PLB " +
                            "FROM bb_bridge, bb_bridgescheme " +
                           "WHERE bb_bridge.BridgeCode = bb_bridgescheme.BridgeCode " +
                             "AND bb_bridgescheme.LanguageID = '" + htSettings["LanguageID"].ToString() + "' " +
                             "AND bb_bridge.CompanyID = " + iCompany,
                             bridgescheme);
            this.Database.GetData("SELECT LanguageID FROM bb_languages", dtLanguages);

            // Composite primary keys make Rows.Find work with (JournalCode, LanguageID) and
            // (JournalCode, BridgeCode) pairs.
            accountscheme.PrimaryKey = new[] { accountscheme.Columns["JournalCode"], accountscheme.Columns["LanguageID"] };
            bridgescheme.PrimaryKey = new[] { bridgescheme.Columns["JournalCode"], bridgescheme.Columns["BridgeCode"] };
            // Reset per import; PrepareToInsert clears it when a valid line has no bridge link.
            this.BridgeSchemeLinkExists = true;
            // SkipLine gets the configured skip rule and the journal code column to decide which
            // records are headers or totals.
            skipLine = new SkipLine(this.misc.NullValue(htFDF["SkipLineFormat"]).ToString(),
                this.misc.NullValue(htFDF["JournalCodeFormat"]).ToString());
            var countRecordsImported = 0;

            // Stays true until the first line is accepted.
            var alreadyCheckedFirstValidLine = true;
            var linesRead = 0;
            while (!importInput.eof)
            {
                // While no line has been accepted yet, the loop stops after more than ten rejected
                // lines: eleven rejected lines at the start end the read, and with nothing counted
                // the import throws "Onjuiste bestandsindeling".
                if (linesRead > 10 & alreadyCheckedFirstValidLine)
                    break;
                var skipCurrentLine = false;
                if (dataModelType == eFDFFormat.XMLNotInLine ||
                    dataModelType == eFDFFormat.XML)
                {
                    xmlNode = importInput.ReadNode();
                }
                else if (dataModelType == eFDFFormat.Excel)
                {
                    rowToHash = importInput.ReadRow();
                }
                else if (dataModelType == eFDFFormat.AuditFile)
                {
                    xmlAuditFileRecord = importInput.ReadAuditFileSaldiLine();
                }
                else if (dataModelType == eFDFFormat.ExactOnline)
                {
                    // For eFDFFormat.ExactOnline a null record before any accepted line means the
                    // source holds no trial balance, so the batch is cleared and the import
                    // aborted.
                    exactRecord = importInput.ReadLineExact();
                    if (exactRecord == null && alreadyCheckedFirstValidLine)
                    {
                        Database.BatchStatements.Clear();
                        throw new BBInvalidDataException("Geen saldibalans aanwezig, import afgebroken");
                    }
                }
                else
                {
                    // Fixed-width lines are not trimmed because their fields are addressed by
                    // character position.
                    if (dataModelType == eFDFFormat.Fixed)
                        lineBuffer = importInput.ReadLine();
                    else
                        lineBuffer = importInput.ReadLine().Trim();
                }

                // Records that yielded nothing are skipped without counting against the ten-line
                // limit.
                if (!((lineBuffer != null && lineBuffer.Length > 0) ||
                      xmlNode != null ||
                      xmlAuditFileRecord != null ||
                      rowToHash != null ||
                      exactRecord != null)) continue;
                switch (dataModelType)
                {
                    case eFDFFormat.Fixed:
                        skipCurrentLine = this.ImportRegelFIXED(lineBuffer, ref iWaarden, htFDF, skipLine);
                        break;
                    case eFDFFormat.Excel:
                        skipCurrentLine = this.ImportRegelEXCEL(rowToHash, ref iWaarden, htFDF, skipLine);
                        break;
                    case eFDFFormat.Text:
                        skipCurrentLine = this.ImportRegelTEXT(lineBuffer, ref iWaarden, htFDF, skipLine, lineBreakChar);
                        break;
                    case eFDFFormat.XML:
                        skipCurrentLine = this.ImportRegelXMLInLine(xmlNode, ref iWaarden, htFDF, skipLine);
                        break;
                    case eFDFFormat.XMLNotInLine:
                        skipCurrentLine = this.ImportRegelXMLNotInLine(xmlNode, ref iWaarden, htFDF, skipLine);
                        break;
                    case eFDFFormat.AuditFile:
                        // Audit file and eFDFFormat.ExactOnline records carry no year or period,
                        // so the requested ones are filled in first.
                        iWaarden.PVALUE = period.ToString();
                        iWaarden.YVALUE = year.ToString();
                        skipCurrentLine = this.ImportRegelXMLAuditFile(xmlAuditFileRecord, ref iWaarden, htFDF, skipLine);
                        break;
                    case eFDFFormat.ExactOnline:
                        // Nieuw datamodel
                        iWaarden.PVALUE = period.ToString();
                        iWaarden.YVALUE = year.ToString();
                        skipCurrentLine = this.ImportRegelExactOnline(exactRecord, ref iWaarden, htFDF, skipLine);
                        break;
                }
                // Budget and Estimated imports force RBE to "B" or "E" whatever the record says.
                if (Type == BalanceType.Budget)
                    iWaarden.RBEValue = "B";
                if (Type == BalanceType.Estimated)
                    iWaarden.RBEValue = "E";
                // The parsers return true for a record worth keeping and false for one to skip.
                var toAdd = skipCurrentLine;

                if (toAdd)
                {
                    // True means the line passed validation and was merged into the pending
                    // statements; false counts toward the ten rejected lines.
                    if (this.PrepareToInsert(this.Database, dataModelType,
                            iWaarden,
                            htBatchStatement,
                            htSettings, htFDF,
                             Type,
                            NewBalance,
                            iCompany,
                            year,
                            period,
                            cc,
                            accountscheme,
                            bridgescheme,
                            dtLanguages))
                    {
                        countRecordsImported++;
                        alreadyCheckedFirstValidLine = false;
                    }
                    else
                    {
                        linesRead++;
                    }
                }
                // Clears every field so a value from this record cannot leak into the next one
                // whose parser leaves that field unset.
                iWaarden.JCValue = "";
                iWaarden.DEValue = "";
                iWaarden.AMDValue = "";
                iWaarden.AMCValue = "";
                iWaarden.AMValue = 0.0;
                iWaarden.RGSValue = "";
                iWaarden.YVALUE = "";
                iWaarden.PVALUE = "";
                iWaarden.RBEValue = "";
                iWaarden.PRVALUE = "";
                iWaarden.RVALUE = "";
                iWaarden.COVALUE = "";
                iWaarden.VIVALUE = "";
                iWaarden.RTVALUE = "";
            }

            // Nothing accepted means the file does not match the format; the delete queued above
            // is discarded with the rest.
            if (countRecordsImported == 0)
            {
                this.Database.BatchStatements.Clear();
                throw new BBInvalidDataException("Onjuiste bestandsindeling");
            }

            var loopcounter = 0;
            // Balance inserts are queued after the delete and the account-scheme statements added
            // during the loop; Hashtable enumeration does not follow insertion order, so the
            // inserts come in no fixed order.
            foreach (DictionaryEntry DictionaryEntry in htBatchStatement)
            {
                func.DynamicInvoke(loopcounter++, htBatchStatement.Keys.Count);
                this.Database.BatchStatements.Add(DictionaryEntry.Value as DataBase.BatchStatement);
            }

            // Real audit-file imports also replace the period's transactions and add unknown
            // payment relations.
            if (dataModelType == eFDFFormat.AuditFile &&
                Type == BalanceType.Real)
            {
                DataRow xmlAuditTransactionRecord;
                var fdfIdSettings = new Hashtable();
                var xmlAuditTransactions = new DataTable();
                // Known relation ids are loaded into fdfIdSettings (id to type) so that each
                // relation is inserted at most once.
                var cntResult = this.Database.GetData("SELECT * from bb_paymentrelations where CompanyID = " + iCompany,
                    xmlAuditTransactions);
                loopcounter = 0;
                if (cntResult > 0)
                {
                    foreach (DataRow XMLRow in xmlAuditTransactions.Rows)
                    {
                        func.DynamicInvoke(loopcounter++, htBatchStatement.Keys.Count);
                        fdfIdSettings.Add(XMLRow["PaymentRelationID"].ToString(), XMLRow["Type"].ToString());
                    }
                }
                xmlAuditTransactions.Dispose();
                // The period's transactions are deleted before the new ones are inserted in the
                // same batch.
                var statement = new DataBase.BatchStatement(DataBase.Actions.Delete, "bb_transactions");
                statement.condition.Add("CompanyID", iCompany);
                statement.condition.Add("Year", year);
                statement.condition.Add("Period", period);
                this.Database.BatchStatements.Add(statement);

                loopcounter = 0;
                while ((xmlAuditTransactionRecord = importInput.ReadAuditFileTransacties()) != null)
                {
                    func.DynamicInvoke(loopcounter++, htBatchStatement.Keys.Count);
                    var batchStatement = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_transactions", true, false);

                    batchStatement.fields.Add("CompanyID", iCompany);
                    batchStatement.fields.Add("Year", year);
                    batchStatement.fields.Add("Period", period);
                    // An empty effectiveDate becomes 1 January of the import year; records without
                    // that column use today's date.
                    if (xmlAuditTransactionRecord.Table.Columns.Contains("effectiveDate"))
                    {
                        if (this.misc.Null2String(xmlAuditTransactionRecord["effectiveDate"], "") == "")
                            batchStatement.fields.Add("TransactionDate", new DateTime(year, 1, 1));
                        else
                            batchStatement.fields.Add("TransactionDate", xmlAuditTransactionRecord["effectiveDate"]);
                    }
                    else
                    {
                        batchStatement.fields.Add("TransactionDate", DateTime.Today);
                    }
                    batchStatement.fields.Add("JournalCode", xmlAuditTransactionRecord["accountID"].ToString().Trim());
                    // Description comes from description, else costDesc, else "ONBEKEND"; an
                    // exception while adding is swallowed and leaves the field out.
                    try
                    {
                        if (xmlAuditTransactionRecord.Table.Columns.Contains("description"))
                            batchStatement.fields.Add("Description", xmlAuditTransactionRecord["description"]);
                        else
                            if (xmlAuditTransactionRecord.Table.Columns.Contains("costDesc"))
                            batchStatement.fields.Add("Description", xmlAuditTransactionRecord["costDesc"]);
                        else
                            batchStatement.fields.Add("Description", "ONBEKEND");
                    }
                    catch
                    {
                    }
                    // Dots are replaced by the current culture's decimal separator before parsing;
                    // a zero, null or DBNull credit takes the debit, otherwise the credit is
                    // stored negated, so creditAmount "12.50" becomes Amount -12.5.
                    if (xmlAuditTransactionRecord["creditAmount"] == null ||
                        xmlAuditTransactionRecord["creditAmount"] == DBNull.Value ||
                        Convert.ToDouble(xmlAuditTransactionRecord["creditAmount"].ToString().Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)) == 0)
                        batchStatement.fields.Add("Amount",
                                                  this.misc.Null2Double(
                                                  xmlAuditTransactionRecord["debitAmount"].ToString().Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator), 0));
                    else
                        batchStatement.fields.Add("Amount",
                                                  this.misc.Null2Double(
                                                          xmlAuditTransactionRecord["creditAmount"].ToString().Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator), 0) *
                                                  -1);
                    if (xmlAuditTransactionRecord.Table.Columns.Contains("custSupID"))
                        batchStatement.fields.Add("PaymentRelationID", xmlAuditTransactionRecord["custSupID"]);
                    this.Database.BatchStatements.Add(batchStatement);

                    // Records without custSupID, with an empty one, or with an id already known
                    // queue no relation insert.
                    if (!xmlAuditTransactionRecord.Table.Columns.Contains("custSupID") ||
                        fdfIdSettings.ContainsKey(xmlAuditTransactionRecord["custSupID"].ToString()) ||
                        xmlAuditTransactionRecord["custSupID"] == null ||
                        xmlAuditTransactionRecord["custSupID"] == DBNull.Value ||
                        string.IsNullOrEmpty(xmlAuditTransactionRecord["custSupID"].ToString().Trim())) continue;
                    {
                        var batchStamentPayment = new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_paymentrelations", true, false);

                        batchStamentPayment.fields.Add("CompanyID", iCompany);
                        batchStamentPayment.fields.Add("PaymentRelationID",
                                                        xmlAuditTransactionRecord["custSupID"]);
                        batchStamentPayment.fields.Add("Type", xmlAuditTransactionRecord["cs_type"]);
                        batchStamentPayment.fields.Add("Name", xmlAuditTransactionRecord["cs_naam"]);
                        batchStamentPayment.fields.Add("Contact", xmlAuditTransactionRecord["cs_contact"]);
                        batchStamentPayment.fields.Add("WebSite", xmlAuditTransactionRecord["cs_website"]);
                        this.Database.BatchStatements.Add(batchStamentPayment);
                        // Adding the new id here keeps later transactions of the same relation
                        // from queuing a second insert.
                        fdfIdSettings.Add(xmlAuditTransactionRecord["custSupID"].ToString(),
                                                    xmlAuditTransactionRecord["cs_type"].ToString());
                    }
                }
            }
            // Reports the start of execution to the progress callback.
            func.DynamicInvoke(0, htBatchStatement.Keys.Count);

            if (!this.Database.ExecuteBatch(func))
                Show.Dialog.Error(
                        "Er is / zijn de volgende fout(en) opgetreden: " + Environment.NewLine + Environment.NewLine +
                        " - " + this.Database.GetErrorMessages() + Environment.NewLine + " - SQL - " + this.Database.Statement +
                        Environment.NewLine + Environment.NewLine +
                        "De import is geannuleerd.", Application.Current.MainWindow);
            // The queue is cleared whether or not the batch succeeded, so nothing carries over to
            // the next import.
            this.Database.BatchStatements.Clear();
            importInput.Close();
            bridgescheme.Dispose();
            accountscheme.Dispose();
            exportBuffer.Dispose();
            dtLanguages.Dispose();
            // Deletes the connector's temporary output file, then sends the usage statistics in
            // the background.
            this.removeTempFile();
            this.SendStatistics(this.BbUsageRecord);

            return true;
        }

        /// <summary>
        /// Copies an eFDFFormat.ExactOnline record into the line values; amounts are set only when
        /// non-empty, and the record is always kept.
        /// </summary>
        private bool ImportRegelExactOnline(Input.ExactRecord record, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            if (misc.Null2String(record.Credit, "") != "")
                iWaarden.AMCValue = record.Credit;

            if (misc.Null2String(record.Debit, "") != "")
                iWaarden.AMDValue = record.Debit;

            iWaarden.JCValue = record.Code;
            iWaarden.DEValue = record.Descripton;
            iWaarden.RGSValue = record.RgsCode;

            return true;
        }

        /// <summary>
        /// Copies one audit-file trial-balance row; credit and debit are set only when non-null and
        /// non-empty, and the row is always kept.
        /// </summary>
        private bool ImportRegelXMLAuditFile(DataRow buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            if (this.misc.NullValue(buffer["credit"]).ToString() != "")
                iWaarden.AMCValue = buffer["credit"].ToString();
            if (this.misc.NullValue(buffer["debit"]).ToString() != "")
                iWaarden.AMDValue = buffer["debit"].ToString();
            iWaarden.JCValue = buffer["accountID"].ToString();
            iWaarden.DEValue = buffer["accountDesc"].ToString();
            iWaarden.RGSValue = buffer["leadReference"].ToString();

            return true;
        }

        /// <summary>
        /// Reads a record whose fields are child elements: element names are matched against the
        /// tag names stored in the format settings.
        /// </summary>
        private bool ImportRegelXMLNotInLine(XmlNode buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            var attributesInLine = new Hashtable();
            foreach (XmlNode XMLElement in buffer.ChildNodes)
            {
                // Hashtable.Add throws ArgumentException when a record holds two child elements
                // with the same name.
                string[] XMLArrayValue = { XMLElement.Name, XMLElement.InnerText };
                attributesInLine.Add(XMLArrayValue[0], XMLArrayValue[1]);
            }
            if (attributesInLine.Count > 0)
            {
                // Each format setting whose value names an element present in the record fills the
                // matching field; the field number 1 to 13 goes to SkipLine, and other settings
                // pass -1.
                foreach (string Key in htFDF.Keys)
                {
                    var TaggenummerLine = -1;
                    if (htFDF[Key].ToString().Length > 0)
                    {
                        if (attributesInLine.ContainsKey(htFDF[Key].ToString()))
                        {
                            var Buffer = attributesInLine[htFDF[Key].ToString()].ToString();
                            switch (Key)
                            {
                                case "JournalCodeFormat":
                                    iWaarden.JCValue = Buffer;
                                    TaggenummerLine = 1;
                                    break;
                                case "DescriptionFormat":
                                    iWaarden.DEValue = Buffer;
                                    TaggenummerLine = 2;
                                    break;
                                case "AmountDebitFormat":
                                    iWaarden.AMDValue = Buffer;
                                    TaggenummerLine = 3;
                                    break;
                                case "AmountCreditFormat":
                                    iWaarden.AMCValue = Buffer;
                                    TaggenummerLine = 4;
                                    break;
                                case "RgsCodeFormat":
                                    iWaarden.RGSValue = Buffer;
                                    TaggenummerLine = 5;
                                    break;
                                case "YearFormat":
                                    iWaarden.YVALUE = Buffer;
                                    TaggenummerLine = 6;
                                    break;
                                case "PeriodFormat":
                                    iWaarden.PVALUE = Buffer;
                                    TaggenummerLine = 7;
                                    break;
                                case "RBEFormat":
                                    iWaarden.RBEValue = Buffer;
                                    TaggenummerLine = 8;
                                    break;
                                case "PriorityFormat":
                                    iWaarden.PRVALUE = Buffer;
                                    TaggenummerLine = 9;
                                    break;
                                case "RemarkFormat":
                                    iWaarden.RVALUE = Buffer;
                                    TaggenummerLine = 10;
                                    break;
                                case "CodeFormat":
                                    iWaarden.COVALUE = Buffer;
                                    TaggenummerLine = 11;
                                    break;
                                case "VisitedFormat":
                                    iWaarden.VIVALUE = Buffer;
                                    TaggenummerLine = 12;
                                    break;
                                case "RecatFormat":
                                    iWaarden.RTVALUE = Buffer;
                                    TaggenummerLine = 13;
                                    break;
                            }
                            // The first field SkipLine rejects drops the whole record.
                            if (skip.CanSkipLine(TaggenummerLine, Buffer))
                                return false;
                        }
                    }
                }
            }
            else
            {
                // A record without child elements is skipped.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reads a record whose fields are attributes of the row element; elements with another
        /// name than RowTag (compared case-insensitively) are skipped.
        /// </summary>
        private bool ImportRegelXMLInLine(XmlNode buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            var attributesInLine = new Hashtable();
            if (buffer.Name.ToLower() != htFDF["RowTag"].ToString().ToLower()) return false;
            foreach (XmlAttribute XMLAttribute in buffer.Attributes)
            {
                string[] XMLArrayValue = { XMLAttribute.Name, XMLAttribute.Value };
                attributesInLine.Add(XMLArrayValue[0], XMLArrayValue[1]);
            }
            if (attributesInLine.Count > 0)
            {
                foreach (string Key in htFDF.Keys)
                {
                    var taggenummerLine = -1;
                    if (htFDF[Key].ToString().Length > 0)
                    {
                        if (attributesInLine.ContainsKey(htFDF[Key].ToString()))
                        {
                            var attributeValue = attributesInLine[htFDF[Key].ToString()].ToString();
                            switch (Key)
                            {
                                case "JournalCodeFormat":
                                    iWaarden.JCValue = attributeValue;
                                    taggenummerLine = 1;
                                    break;
                                case "DescriptionFormat":
                                    iWaarden.DEValue = attributeValue;
                                    taggenummerLine = 2;
                                    break;
                                case "AmountDebitFormat":
                                    iWaarden.AMDValue = attributeValue;
                                    taggenummerLine = 3;
                                    break;
                                case "AmountCreditFormat":
                                    iWaarden.AMCValue = attributeValue;
                                    taggenummerLine = 4;
                                    break;
                                case "RgsCodeFormat":
                                    iWaarden.RGSValue = attributeValue;
                                    taggenummerLine = 5;
                                    break;
                                case "YearFormat":
                                    iWaarden.YVALUE = attributeValue;
                                    taggenummerLine = 6;
                                    break;
                                case "PeriodFormat":
                                    iWaarden.PVALUE = attributeValue;
                                    taggenummerLine = 7;
                                    break;
                                case "RBEFormat":
                                    iWaarden.RBEValue = attributeValue;
                                    taggenummerLine = 8;
                                    break;
                                case "PriorityFormat":
                                    iWaarden.PRVALUE = attributeValue;
                                    taggenummerLine = 9;
                                    break;
                                case "RemarkFormat":
                                    iWaarden.RVALUE = attributeValue;
                                    taggenummerLine = 10;
                                    break;
                                case "CodeFormat":
                                    iWaarden.COVALUE = attributeValue;
                                    taggenummerLine = 11;
                                    break;
                                case "VisitedFormat":
                                    iWaarden.VIVALUE = attributeValue;
                                    taggenummerLine = 12;
                                    break;
                                case "RecatFormat":
                                    iWaarden.RTVALUE = attributeValue;
                                    taggenummerLine = 13;
                                    break;
                            }
                            if (skip.CanSkipLine(taggenummerLine, attributeValue))
                                return false;
                        }
                    }
                }
            }
            else
            {
                return false;
            }
            return true;
        }

        private bool ImportRegelTEXT(string buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip, string LChar)
        {
            var openChar = 0;
            var fieldCounter = 0;
            var ini = new string[0];
            var charCharacterByCharacter = '\0';
            var isALineToSkip = false;

            Array.Resize(ref ini, (fieldCounter + 1));
            for (var loopCharCounter = 0; loopCharCounter < buffer.Length; loopCharCounter++)
            {
                charCharacterByCharacter = buffer[loopCharCounter];
                // A delimiter ends the current field only when no quote is open.
                if (LChar.IndexOf(charCharacterByCharacter) >= 0 && openChar == 0)
                {
                    // The field just completed is checked with its 1-based number; the last field
                    // has no delimiter after it and is not checked. An empty field stays null.
                    isALineToSkip = skip.CanSkipLine((fieldCounter + 1), ini[fieldCounter]);
                    fieldCounter++;
                    Array.Resize(ref ini, (fieldCounter + 1));
                }
                else if (charCharacterByCharacter == '"')
                {
                    // Quotes are dropped; a second quote closes the first, so "a;b" stays one
                    // field.
                    openChar++;
                    if (openChar == 2)
                        openChar = 0;
                }
                else if (charCharacterByCharacter != '"')
                {
                    ini[fieldCounter] += charCharacterByCharacter;
                }
                if (isALineToSkip == true)
                    return false;
            }

            if (fieldCounter >= 0)
            {
                foreach (string Key in htFDF.Keys)
                {
                    int TaggenummerLine;
                    // Only settings holding a number count as column numbers, so text settings
                    // such as RowTag are ignored here.
                    if ((int.TryParse(htFDF[Key].ToString(), out TaggenummerLine)) &&
                         htFDF[Key].ToString().Length > 0)
                    {
                        // Column numbers larger than the number of fields leave that value unset;
                        // DescriptionFormat "2" reads ini[1].
                        if (fieldCounter + 1 >= TaggenummerLine && TaggenummerLine > 0)
                        {
                            var Buffer = ini[TaggenummerLine - 1];
                            switch (Key)
                            {
                                case "JournalCodeFormat":
                                    iWaarden.JCValue = Buffer;
                                    break;
                                case "DescriptionFormat":
                                    iWaarden.DEValue = Buffer;
                                    break;
                                case "AmountDebitFormat":
                                    iWaarden.AMDValue = Buffer;
                                    break;
                                case "AmountCreditFormat":
                                    iWaarden.AMCValue = Buffer;
                                    break;
                                case "RgsCodeFormat":
                                    iWaarden.RGSValue = Buffer;
                                    break;
                                case "YearFormat":
                                    iWaarden.YVALUE = Buffer;
                                    break;
                                case "PeriodFormat":
                                    iWaarden.PVALUE = Buffer;
                                    break;
                                case "RBEFormat":
                                    iWaarden.RBEValue = Buffer;
                                    break;
                                case "PriorityFormat":
                                    iWaarden.PRVALUE = Buffer;
                                    break;
                                case "RemarkFormat":
                                    iWaarden.RVALUE = Buffer;
                                    break;
                                case "CodeFormat":
                                    iWaarden.COVALUE = Buffer;
                                    break;
                                case "VisitedFormat":
                                    iWaarden.VIVALUE = Buffer;
                                    break;
                                case "RecatFormat":
                                    iWaarden.RTVALUE = Buffer;
                                    break;
                            }
                        }
                    }
                }
            }
            else
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Reads a fixed-width line using "start:end" positions from the format settings; a
        /// trailing letter on JournalCodeFormat is stripped from every setting, and unless that
        /// letter is "a" the journal code must be numeric.
        /// </summary>
        private bool ImportRegelFIXED(string buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            var number = false;
            var lastElementJournal = htFDF["JournalCodeFormat"].ToString().Substring((htFDF["JournalCodeFormat"].ToString().Length - 1));
            if (lastElementJournal.ToLower() == "a")
                number = false;
            else
                number = true;
            if (!char.IsDigit(lastElementJournal[0]))
                htFDF["JournalCodeFormat"].ToString().TrimEnd(lastElementJournal[0]);
            else
                htFDF["JournalCodeFormat"].ToString();
            foreach (string Key in htFDF.Keys)
            {
                var Taggenummers = "";
                // The trailing character of JournalCodeFormat is trimmed from each setting when it
                // is not a digit, so "1:6a" becomes "1:6".
                var lastElementValue = htFDF["JournalCodeFormat"].ToString().Substring((htFDF["JournalCodeFormat"].ToString().Length - 1));
                if (!char.IsDigit(lastElementValue[0]))
                    Taggenummers = htFDF[Key].ToString().TrimEnd(lastElementValue[0]);
                else
                    Taggenummers = htFDF[Key].ToString();
                // Settings that do not split into exactly two parts around ':' are not positions
                // and are ignored.
                var ini = Taggenummers.Split(':');
                if (ini.Length == 2)
                {
                    var initialChar = 0;
                    var lengthChar = 0;
                    var TaggenummerLine = -1;
                    int.TryParse(ini[0], out initialChar);
                    int.TryParse(ini[1], out lengthChar);
                    // Positions are 1-based and inclusive: "7:30" gives start 6 and length 24,
                    // covering characters 7 through 30.
                    if (initialChar > 0)
                        initialChar--;
                    lengthChar = lengthChar - initialChar;
                    if (initialChar < buffer.Length)
                    {
                        var Buffer = "";
                        // A field running past the end of the line is cut at the end; a field
                        // starting beyond it is left unset.
                        if (initialChar + lengthChar > buffer.Length)
                            lengthChar = buffer.Length - initialChar;
                        Buffer = buffer.Substring(initialChar, lengthChar);
                        switch (Key)
                        {
                            case "JournalCodeFormat":
                                iWaarden.JCValue = Buffer;
                                TaggenummerLine = 1;
                                break;
                            case "DescriptionFormat":
                                iWaarden.DEValue = Buffer;
                                TaggenummerLine = 2;
                                break;
                            case "AmountDebitFormat":
                                iWaarden.AMDValue = Buffer;
                                TaggenummerLine = 3;
                                break;
                            case "AmountCreditFormat":
                                iWaarden.AMCValue = Buffer;
                                TaggenummerLine = 4;
                                break;
                            case "RgsCodeFormat":
                                iWaarden.RGSValue = Buffer;
                                TaggenummerLine = 5;
                                break;
                            case "YearFormat":
                                iWaarden.YVALUE = Buffer;
                                TaggenummerLine = 6;
                                break;
                            case "PeriodFormat":
                                iWaarden.PVALUE = Buffer;
                                TaggenummerLine = 7;
                                break;
                            case "RBEFormat":
                                iWaarden.RBEValue = Buffer;
                                TaggenummerLine = 8;
                                break;
                            case "PriorityFormat":
                                iWaarden.PRVALUE = Buffer;
                                TaggenummerLine = 9;
                                break;
                            case "RemarkFormat":
                                iWaarden.RVALUE = Buffer;
                                TaggenummerLine = 10;
                                break;
                            case "CodeFormat":
                                iWaarden.COVALUE = Buffer;
                                TaggenummerLine = 11;
                                break;
                            case "VisitedFormat":
                                iWaarden.VIVALUE = Buffer;
                                TaggenummerLine = 12;
                                break;
                            case "RecatFormat":
                                iWaarden.RTVALUE = Buffer;
                                TaggenummerLine = 13;
                                break;
                        }
                        if (skip.CanSkipLine(TaggenummerLine, Buffer))
                            return false;
                        // A journal code made only of dashes (or empty) rejects the line.
                        if (TaggenummerLine == 1)
                        {
                            if ((iWaarden.JCValue.Replace("-", "")).Length == 0)
                                return false;
                            // With a numeric journal code required, a code that does not parse as
                            // double rejects the line; a parsed code moves on to the next setting
                            // unless SkipLine rejects it.
                            if (number)
                            {
                                double Number = -1;
                                if (double.TryParse(Buffer, out Number))
                                {
                                    if (!(skip.CanSkipLine(1, Buffer)))
                                        continue;
                                    return false;
                                }
                                return false;
                            }
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Reads an Excel row held as a Hashtable keyed by column number text; each numeric format
        /// setting picks that column.
        /// </summary>
        private bool ImportRegelEXCEL(Hashtable buffer, ref ImportWaarden iWaarden, Hashtable htFDF, SkipLine skip)
        {
            var sheetBuffer = buffer;
            if (sheetBuffer.Count > 0)
            {
                foreach (string Key in htFDF.Keys)
                {
                    var TaggenummerLine = -1;
                    if (int.TryParse(htFDF[Key].ToString(), out TaggenummerLine) &&
                         htFDF[Key].ToString().Length > 0)
                    {
                        if (sheetBuffer.ContainsKey(TaggenummerLine.ToString()))
                        {
                            var Buffer = sheetBuffer[TaggenummerLine.ToString()].ToString();
                            switch (Key)
                            {
                                case "JournalCodeFormat":
                                    iWaarden.JCValue = Buffer;
                                    break;
                                case "DescriptionFormat":
                                    iWaarden.DEValue = Buffer;
                                    break;
                                case "AmountDebitFormat":
                                    iWaarden.AMDValue = Buffer;
                                    break;
                                case "AmountCreditFormat":
                                    iWaarden.AMCValue = Buffer;
                                    break;
                                case "RgsCodeFormat":
                                    iWaarden.RGSValue = Buffer;
                                    break;
                                case "YearFormat":
                                    iWaarden.YVALUE = Buffer;
                                    break;
                                case "PeriodFormat":
                                    iWaarden.PVALUE = Buffer;
                                    break;
                                case "RBEFormat":
                                    iWaarden.RBEValue = Buffer;
                                    break;
                                case "PriorityFormat":
                                    iWaarden.PRVALUE = Buffer;
                                    break;
                                case "RemarkFormat":
                                    iWaarden.RVALUE = Buffer;
                                    break;
                                case "CodeFormat":
                                    iWaarden.COVALUE = Buffer;
                                    break;
                                case "VisitedFormat":
                                    iWaarden.VIVALUE = Buffer;
                                    break;
                                case "RecatFormat":
                                    iWaarden.RTVALUE = Buffer;
                                    break;
                            }
                            // SkipLine receives the spreadsheet column number here, not a fixed
                            // field number as in the other parsers.
                            if (skip.CanSkipLine(TaggenummerLine, Buffer))
                                return false;
                        }
                    }
                }
            }
            else
            {
                // An empty row is skipped.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validates one parsed line, converts its amounts, queues account-scheme inserts or edits,
        /// and merges the balance amount into htStatements keyed by journal code, priority and
        /// code. Returns false when the line is unusable.
        /// </summary>
        private bool PrepareToInsert(DataBase db, eFDFFormat
            format,
                                                   ImportWaarden iWaarden,
                                                   Hashtable htStatements,
                                                   Hashtable htSettings,
                                                   Hashtable htFDF,
                                                   BalanceType Type,
                                                   bool NewBalance,
                                                   int iCompany,
                                                   int year,
                                                   int period,
                                                   DataMatrix currency,
                                                   DataTable dtAccounts,
                                                   DataTable dtBridge,
                                                   DataTable dtLanguage)
        {
            string BridgeCode = null;
            var isValidLine = true;
            object[] keyScheme = { "", "" };
            // A line without journal code is rejected before anything else.
            if (iWaarden.JCValue == null || iWaarden.JCValue.Length == 0)
            {
                isValidLine = false;
                return isValidLine;
            }
            // Recat defaults to "N" when the format gave none.
            if (iWaarden.RTVALUE == null || iWaarden.RTVALUE.Length == 0)
                iWaarden.RTVALUE = "N";
            // Spaces, quotes and line breaks are removed before the code is used as a key and
            // inside SQL filter text.
            iWaarden.JCValue = this.FormatJournalCode(iWaarden.JCValue);
            isValidLine = true;
            this.InputAmountsOK(iWaarden.AMDValue, iWaarden.AMCValue);
            double tmpDebit = 0.0;
            double tmpCredit = 0.0;
            if (isValidLine)
            {
                // Empty amounts count as zero.
                if (string.IsNullOrEmpty(iWaarden.AMDValue))
                    iWaarden.AMDValue = "0";

                if (string.IsNullOrEmpty(iWaarden.AMCValue))
                    iWaarden.AMCValue = "0";
                // The format's decimal separator is used, "," when the format has none.
                tmpDebit = this.MakeAmount(iWaarden.AMDValue, misc.NullValue(htFDF["DecimalPoint"], ",").ToString());
                tmpCredit = this.MakeAmount(iWaarden.AMCValue, misc.NullValue(htFDF["DecimalPoint"], ",").ToString());
                // Audit-file amounts are always debit minus credit.
                if (format == eFDFFormat.AuditFile)
                {
                    iWaarden.AMValue = tmpDebit - tmpCredit;
                }
                else
                {
                    // With separate, non-empty debit and credit columns the amount is debit minus
                    // credit.
                    if (htFDF["AmountDebitFormat"] != null &&
                        htFDF["AmountCreditFormat"] != null &&
                        misc.Null2String(htFDF["AmountDebitFormat"], "") !=
                        misc.Null2String(htFDF["AmountCreditFormat"], "") &&
                        misc.Null2String(htFDF["AmountDebitFormat"], "").Length > 0 &&
                        misc.Null2String(htFDF["AmountCreditFormat"], "").Length > 0)
                    {
                        // NegativeCredit negates the credit first: debit 100 and credit 30 then
                        // give 130 instead of 70.
                        if (misc.Null2Bool(htFDF["NegativeCredit"], false))
                            tmpCredit = tmpCredit * -1.0;
                        iWaarden.AMValue = tmpDebit - tmpCredit;
                    }
                    else
                    {
                        // Otherwise, when both amounts are non-zero and the column settings
                        // differ, debit minus credit is used.
                        if (tmpCredit != 0.0 &&
                            tmpDebit != 0.0 &&
                            misc.Null2String(htFDF["AmountDebitFormat"], "") != misc.Null2String(htFDF["AmountCreditFormat"], ""))
                        {
                            iWaarden.AMValue = tmpDebit - tmpCredit;
                        }
                        else
                        {
                            // A single amount is used as is when it is a debit; a credit is made
                            // negative, so credit 50 gives -50.
                            if (tmpDebit != 0.0)
                                iWaarden.AMValue = tmpDebit;
                            else if (tmpCredit != 0.0)
                            {
                                if (tmpCredit > 0)
                                    tmpCredit = tmpCredit * -1;

                                iWaarden.AMValue = tmpCredit;
                            }
                            else
                                iWaarden.AMValue = tmpDebit;
                        }
                    }
                }
            }
            // A description is required as well.
            if (iWaarden.JCValue == null || iWaarden.JCValue.Length == 0 ||
                (iWaarden.DEValue == null || iWaarden.DEValue.Length == 0))
                isValidLine = false;
            if (isValidLine)
            {
                // Without a configured priority column, or with an empty value, priority becomes
                // 0.
                if (htFDF["PriorityFormat"] == null || misc.Null2String(htFDF["PriorityFormat"], "").Length == 0 || iWaarden.PRVALUE.Length == 0)
                    iWaarden.PRVALUE = "0";

                // Visited defaults to "N" when not configured or empty.
                if (htFDF["VisitedFormat"] == null || misc.Null2String(htFDF["VisitedFormat"], "").Length == 0 || iWaarden.VIVALUE.Trim().Length == 0)
                    iWaarden.VIVALUE = "N";

                // In replace mode year, period and RBE always come from the import request and the
                // balance type.
                if (NewBalance)
                {
                    iWaarden.YVALUE = year.ToString();
                    iWaarden.PVALUE = period.ToString();
                    if (Type == BalanceType.Real)
                        iWaarden.RBEValue = "R";
                    else if (Type == BalanceType.Budget)
                        iWaarden.RBEValue = "B";
                    else
                        iWaarden.RBEValue = "E";
                }
                else
                {
                    // In merge mode the balance type only fills RBE when the format has no RBE
                    // column.
                    if (htFDF["RBEFormat"] == null || misc.Null2String(htFDF["RBEFormat"], "").Length == 0)
                    {
                        if (Type == BalanceType.Real)
                            iWaarden.RBEValue = "R";
                        if (Type == BalanceType.Budget)
                            iWaarden.RBEValue = "B";
                        if (Type == BalanceType.Estimated)
                            iWaarden.RBEValue = "E";
                    }
                    // Year and period come from the request only when neither is configured;
                    // configuring one of them leaves both to the file.
                    if (htFDF["YearFormat"] == null || misc.Null2String(htFDF["YearFormat"], "").Length == 0)
                    {
                        if (htFDF["PeriodFormat"] == null || misc.Null2String(htFDF["PeriodFormat"], "").Length == 0)
                        {
                            iWaarden.YVALUE = year.ToString();
                            iWaarden.PVALUE = period.ToString();
                        }
                    }
                }

                // RBE must be R, B or E, year between 1000 and 9999, period between 0 and 53,
                // priority an integer and visited Y or N; any failure rejects the line.
                if (iWaarden.RBEValue != "R" && iWaarden.RBEValue != "B" && iWaarden.RBEValue != "E")
                    isValidLine = false;

                var PeriodeOrYearInt = 0;
                if (int.TryParse(iWaarden.YVALUE, out PeriodeOrYearInt))
                {
                    if (PeriodeOrYearInt < 1000 || PeriodeOrYearInt > 9999)
                        isValidLine = false;
                }
                else
                    isValidLine = false;
                PeriodeOrYearInt = 0;
                if (int.TryParse(iWaarden.PVALUE, out PeriodeOrYearInt))
                {
                    if (PeriodeOrYearInt < 0 || PeriodeOrYearInt > 53)
                        isValidLine = false;
                }
                else
                    isValidLine = false;
                PeriodeOrYearInt = 0;
                if (!(int.TryParse(iWaarden.PRVALUE, out PeriodeOrYearInt)))
                    isValidLine = false;
                if (!(iWaarden.VIVALUE == "Y" | iWaarden.VIVALUE == "N"))
                    isValidLine = false;

                if (isValidLine)
                {
                    // The account is looked up in the settings language first.
                    keyScheme[0] = iWaarden.JCValue;
                    keyScheme[1] = htSettings["LanguageID"].ToString();
                    var accountSchemeAsDataRow = dtAccounts.Rows.Find(keyScheme);
                    DataRow bridgescheme = null;
                    if (dtBridge.Rows.Count > 0)
                    {
                        // The bridge code is read from the database, then used with the journal
                        // code to find the bridge row holding PLB.
                        BridgeCode = db.GetValue("BridgeCode", "bb_bridge", "CompanyID = " + iCompany + " AND JournalCode = '" + iWaarden.JCValue + "'", "").ToString();
                        bridgescheme = dtBridge.Rows.Find(new object[] { iWaarden.JCValue, BridgeCode });
                    }
                    else
                    {
                        BridgeCode = "";
                    }

                    DataBase.BatchStatement updateAccountschemes = null;
                    var userLanguage = htSettings["LanguageID"].ToString();

                    // A journal code unknown in the settings language is inserted for every
                    // language in which it is also missing.
                    if (null == accountSchemeAsDataRow)
                    {
                        foreach (DataRow dataRow in dtLanguage.Rows)
                        {
                            var rowLang = dataRow["LanguageID"].ToString();
                            keyScheme[1] =
                                                        rowLang;
                            if (dtAccounts.Rows.Find(keyScheme) != null)
                                continue;
                            updateAccountschemes =
                                                        new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_accountscheme");

                            updateAccountschemes.fields.Add("CompanyID", iCompany);
                            updateAccountschemes.fields.Add("JournalCode", iWaarden.JCValue);
                            updateAccountschemes.fields.Add("Description", iWaarden.DEValue);
                            updateAccountschemes.fields.Add("ReportingCode", null);
                            updateAccountschemes.fields.Add("LanguageID", rowLang);
                            updateAccountschemes.fields.Add("InsertLanguageID", userLanguage);
                            updateAccountschemes.fields.Add("LastImportedDescription", iWaarden.DEValue);
                            updateAccountschemes.fields.Add("RgsCode", string.IsNullOrEmpty(iWaarden.RGSValue) ? null : iWaarden.RGSValue);
                            db.BatchStatements.Add(updateAccountschemes);
                        }
                    }
                    else
                    {
                        // An existing account is touched only when the imported description
                        // differs from Description or LastImportedDescription, or a non-empty RGS
                        // code differs.
                        var updateOmschrijvingInAccointscheme =
                        iWaarden.DEValue !=
                        misc.Null2String(accountSchemeAsDataRow["Description"], "") ||
                        iWaarden.DEValue !=
                        misc.Null2String(accountSchemeAsDataRow["LastImportedDescription"], "");
                        var updateRgsCodeInAccoutschemes =
                            !string.IsNullOrEmpty(iWaarden.RGSValue) &&
                        iWaarden.RGSValue !=
                        misc.Null2String(accountSchemeAsDataRow["RgsCode"], "");

                        if (updateOmschrijvingInAccointscheme || updateRgsCodeInAccoutschemes)
                        {
                            foreach (DataRow dataRow in dtLanguage.Rows)
                            {
                                var rowLang = dataRow["LanguageID"].ToString();
                                keyScheme[1] = rowLang;
                                if (dtAccounts.Rows.Find(keyScheme) == null)
                                    continue;
                                // RGS changes are written to every language row present; a
                                // description change alone goes only to the settings language.
                                if (!updateRgsCodeInAccoutschemes && rowLang != userLanguage)
                                    continue;
                                updateAccountschemes = new DataBase.BatchStatement(DataBase.Actions.Edit, "bb_accountscheme");

                                updateAccountschemes.condition.Add("CompanyID", iCompany);
                                updateAccountschemes.condition.Add("JournalCode", iWaarden.JCValue);
                                updateAccountschemes.condition.Add("LanguageID", rowLang);

                                if (updateOmschrijvingInAccointscheme && rowLang == userLanguage)
                                {
                                    updateAccountschemes.fields.Add("LastImportedDescription",
                                        iWaarden.DEValue);
                                }

                                if (updateRgsCodeInAccoutschemes)
                                {
                                    updateAccountschemes.fields.Add("RgsCode", string.IsNullOrEmpty(iWaarden.RGSValue) ? null : iWaarden.RGSValue);
                                }

                                db.BatchStatements.Add(updateAccountschemes);
                            }
                        }
                    }
                    // The rate defaults to the "P" entry of the line's RBE, or 1.0 when there is
                    // no matrix or it does not parse.
                    var currencyValue = 1.0;
                    if (currency != null)
                        double.TryParse(currency[iWaarden.RBEValue, "P"].ToString(), out currencyValue);

                    // Without a bridge link the flag is cleared; with one, the rate column named
                    // by the link's PLB value is used instead.
                    if (bridgescheme == null)
                        this.BridgeSchemeLinkExists = false;
                    else
                        currencyValue = Convert.ToDouble(currency[iWaarden.RBEValue, bridgescheme["PLB"].ToString()]);

                    if (string.IsNullOrEmpty(iWaarden.COVALUE))
                        iWaarden.COVALUE = "";
                    if (string.IsNullOrEmpty(iWaarden.PRVALUE))
                        iWaarden.PRVALUE = "0";
                    var upPrioriteit = false;

                    // Lines sharing journal code, priority and code merge into one insert: 50 and
                    // -20 on account 1000 with priority 0 and empty code give one row of 30.
                    var statementKey = iWaarden.JCValue + "|" + iWaarden.PRVALUE + "|" + iWaarden.COVALUE;
                    // A zero amount queues no balance row, but the line still counts as valid.
                    if (iWaarden.AMValue != 0)
                    {
                        if (htStatements.ContainsKey(statementKey))
                        {
                            updateAccountschemes = (DataBase.BatchStatement)(htStatements[statementKey]);
                            if (iWaarden.PRVALUE == updateAccountschemes.fields["Priority"].ToString() &&
                                (iWaarden.COVALUE ==
                                 (string)(updateAccountschemes.fields["Code"])))
                            {
                                updateAccountschemes.fields["Amount"] = (double)(updateAccountschemes.fields["Amount"]) + iWaarden.AMValue;
                                upPrioriteit = true;
                            }
                        }
                        if (!upPrioriteit)
                        {
                            updateAccountschemes =
                                                        new DataBase.BatchStatement(DataBase.Actions.Insert, "bb_balance");
                            updateAccountschemes.fields.Add("JournalCode", iWaarden.JCValue);
                            updateAccountschemes.fields.Add("Year", Convert.ToInt32(iWaarden.YVALUE));
                            updateAccountschemes.fields.Add("Period", Convert.ToInt32(iWaarden.PVALUE));
                            updateAccountschemes.fields.Add("Amount", iWaarden.AMValue);
                            updateAccountschemes.fields.Add("CurrencyValue", currencyValue);
                            updateAccountschemes.fields.Add("RBE", iWaarden.RBEValue);
                            updateAccountschemes.fields.Add("CompanyID", iCompany);
                            updateAccountschemes.fields.Add("Remark", iWaarden.RVALUE);
                            updateAccountschemes.fields.Add("Priority", Convert.ToInt32(iWaarden.PRVALUE));
                            updateAccountschemes.fields.Add("Code", iWaarden.COVALUE);
                            updateAccountschemes.fields.Add("Visited", iWaarden.VIVALUE);
                            updateAccountschemes.fields.Add("Recat", iWaarden.RTVALUE);
                            updateAccountschemes.fields.Add("UserID", UserID);
                            updateAccountschemes.fields.Add("JournaalpostVolgnummer", 0);
                            htStatements.Add(statementKey, updateAccountschemes);
                        }
                    }
                }
            }
            return isValidLine;
        }

        /// <summary>
        /// Strips apostrophes, line breaks and spaces from a journal code; "10 00'" becomes "1000".
        /// </summary>
        private string FormatJournalCode(string journalCode)
        {
            return journalCode.Replace("'", "").Replace("\n", "").Replace("\r", "").Replace(" ", "");
        }

        /// <summary>
        /// Returns false only when both amounts are null or contain nothing but spaces, dots,
        /// commas, dashes, parentheses and the letters D, CR or C, such as "(-)"; an exception
        /// while checking also yields false.
        /// </summary>
        public bool InputAmountsOK(object debit, object credit)
        {
            var isValidLine = false;
            isValidLine = true;
            var debitHasValidAmount = false;
            var creditHashasValidAmount = false;

            try
            {
                debitHasValidAmount = true;
                creditHashasValidAmount = true;
                if (debit == null)
                {
                    debitHasValidAmount = false;
                }
                else if (String.IsNullOrEmpty(debit.ToString().Trim().ToUpper()
                                    .Replace(" ", "").Replace(".", "").Replace(",", "")
                                    .Replace("-", "").Replace("(", "").Replace(")", "").Replace("D", "")
                                    .Replace("CR", "").Replace("C", "")))
                {
                    debitHasValidAmount = false;
                }

                if (credit == null)
                {
                    creditHashasValidAmount = false;
                }
                else
                {
                    if (String.IsNullOrEmpty(credit.ToString().Trim().ToUpper()
                                        .Replace(" ", "").Replace(".", "").Replace(",", "")
                                        .Replace("-", "").Replace("(", "").Replace(")", "").Replace("D", "")
                                        .Replace("CR", "").Replace("C", "")))
                    {
                        creditHashasValidAmount = false;
                    }
                }
            }
            catch
            {
                debitHasValidAmount = false;
                creditHashasValidAmount = false;
            }

            if (!debitHasValidAmount & !creditHashasValidAmount)
            {
                isValidLine = false;
            }
            return isValidLine;
        }

        /// <summary>
        /// Parses an amount with its sign markers: "-", "C", "CR" or a pair of parentheses make it
        /// negative, "D" and "DB" are dropped, and only the text after the last space is read.
        /// </summary>
        private double MakeAmount(string inBuf, string DecimalPoint)
        {
            double Aantal = 0;
            string AantalString = null;
            var factor = 1;

            // Text with an "E" after the first character is parsed directly as a number in
            // exponent form, without the sign handling below.
            if (inBuf.ToUpper().IndexOf("E", 0) > 0)
            {
                if (!double.TryParse(inBuf, out Aantal))
                    Aantal = 0;
            }
            else
            {
                AantalString = inBuf.Trim();
                // Only the last space-separated token counts, so "1.234,56-" keeps all its
                // characters while "100 CR" is reduced to "CR" and yields 0.
                AantalString = AantalString.Substring(AantalString.LastIndexOf(" ") + 1);
                AantalString = AantalString.ToUpper().Trim().Replace(" ", "").
                                            Replace("DB", "").
                                            Replace("D", "");
                if (AantalString.ToUpper().IndexOf("C") > -1 ||
                    AantalString.ToUpper().IndexOf("CR") > -1 ||
                    AantalString.ToUpper().IndexOf("-") > -1 ||
                    (AantalString.IndexOf("(") > -1 && AantalString.IndexOf(")") > -1))
                    factor = -1;
                AantalString = AantalString.ToUpper().
                                            Replace("CR", "").
                                            Replace("C", "").
                                            Replace("-", "").
                                            Replace("(", "").
                                            Replace(")", "");
                // When the format and the current culture use the same decimal separator the other
                // separator is removed: with "," both, "1.234,56" becomes "1234,56", and
                // "1.234,56-" parses as -1234.56.
                if (System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator == DecimalPoint)
                {
                    var otherThousandsSep = ",";
                    if (DecimalPoint == ",")
                        otherThousandsSep = ".";
                    AantalString = AantalString.Replace(otherThousandsSep, "");
                }
                else
                {
                    // With differing separators the text is converted when the culture's separator
                    // is not third- or second-last: in a "." culture with format ",", "1.234,56"
                    // becomes "1234.56".
                    var DecSeparatorFound = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.
                                                NumberDecimalSeparator;
                    if (AantalString.Length > 2 &&
                        AantalString.Substring(AantalString.Length - 3, 1) != DecSeparatorFound
                        &&
                        AantalString.Length > 2 &&
                        AantalString.Substring(AantalString.Length - 2, 1) !=
                        DecSeparatorFound)
                    {
                        AantalString = SwapThousandsSeparator(DecimalPoint, AantalString,
                                                              DecSeparatorFound);
                    }
                }
                // Text that still fails to parse becomes 0.
                if (!double.TryParse(AantalString, out Aantal))
                    Aantal = 0;
            }
            return Aantal * factor;
        }

        /// <summary>
        /// Removes every occurrence of the third argument, then puts it where decimalPoint stood.
        /// </summary>
        private static string SwapThousandsSeparator(string decimalPoint
                                                    , string amount, string thousandSeparator)
        {
            amount = amount.Replace(thousandSeparator, "");
            amount = amount.Replace(decimalPoint, thousandSeparator);
            return amount;
        }

        /// <summary>
        /// Returns false only for a file-based format whose row has column 25 null or blank;
        /// connector formats and a null row return true.
        /// </summary>
        public bool checkIfDecimalPointIsSelected(Hashtable parms, DataRow drFdf)
        {
            var retValue = false;

            // A missing "fdfId" converts to 0 through Convert.ToInt32.
            if (PmConnectHelperService.fdfIsWebservice(Convert.ToInt32(parms["fdfId"])))
            {
                retValue = true;
            }
            else
            {
                if (drFdf != null)
                {
                    if (drFdf[25] == DBNull.Value || (string)drFdf[25] == string.Empty || ((string)drFdf[25]).Trim() == "")
                    {
                        return false;
                    }
                }
                retValue = true;
            }
            return retValue;
        }

        /// <summary>
        /// Loads the client's financial data format from bb_fdf as the current one; false when it does not exist.
        /// </summary>
        public bool isValidFDF(int fdfID, ref Hashtable htFDF)
        {
            var fdf = new DataTable();
            // ODBC binds parameters by position, so the name only labels the single ? placeholder.
            using (var adapter = new System.Data.Odbc.OdbcDataAdapter("SELECT * FROM bb_fdf WHERE FDFID = ?", this.Database.ConnectionString))
            {
                adapter.SelectCommand.Parameters.AddWithValue("@FDFID", fdfID);
                adapter.Fill(fdf);
            }
            if (fdf.Rows.Count == 0)
                return false;
            // Becomes the current format for ImportBalance and is also returned to the caller as a
            // Hashtable.
            this.currentFDF = CurrentFDF.Convert(fdf.Rows[0]);
            htFDF = (Hashtable)this.currentFDF;
            return true;
        }

        /// <summary>
        /// Sets up the format, connector and usage record before an import; returns false after
        /// showing a message when the connector cannot deliver the trial balance.
        /// </summary>
        private bool doPmConnectFdfActions(ref Hashtable htFDF, ref DataRow drFDF, Hashtable parms, int medewerker)
        {
            if (PmConnectHelperService.fdfIsWebservice(Convert.ToInt32(parms["fdfId"])))
            {
                // For connector formats the settings come from the connector rather than bb_fdf.
                this.CurrentConnector = PmConnectHelperService.getPmConnectorByInt(
                    Convert.ToInt32(parms["fdfId"]));
                this.currentFDF = ConnectCommonApplogic.GetFdfSettings(this.CurrentConnector);
                htFDF = (Hashtable)this.currentFDF;
                this.BbUsageRecord.FdfNaam = currentFDF.FDFName;

                this.CurrentConnProps = new PMConnectorProperties
                {
                    CurrentKlantId = Convert.ToInt32(parms["CompanyID"]),
                    CurrentMedewerkerId = medewerker
                };

                // The app logic is built for this company and employee; its properties replace the
                // ones set above and provide the output file ImportData falls back on.
                currentConnectAppLogic = new ConnectCommonApplogic(CurrentConnector,
                    CurrentConnProps.CurrentKlantId,
                    CurrentConnProps.CurrentMedewerkerId);

                CurrentConnProps = currentConnectAppLogic.ConnectorProperties;
                CurrentConnProps.CurrentOutputFile = currentConnectAppLogic.ConnectorProperties.CurrentOutputFile;

                // Connectors that supply the trial balance write it to the data folder first; any
                // other storage mode throws NotSupportedException.
                if (CurrentConnProps.UseConnectorForSaldiBalans)
                {
                    if (CurrentConnProps.dataSavedToDataFolder)
                    {
                        try
                        {
                            var xml =
                                                        currentConnectAppLogic.GetSaldiBalans(Convert.ToInt32(parms["Year"]),
                                                            Convert.ToInt32(parms["Period"]));

                            // A non-empty string from GetSaldiBalans is an error text to show;
                            // empty means the file is ready.
                            if (!string.IsNullOrEmpty(xml))
                            {
                                Show.Dialog.Error(xml,
                                    Application.Current.MainWindow);
                                return false;
                            }
                        }
                        catch (NotConfiguredException)
                        {
                            Show.Dialog.Information("De connector is niet geconfigureerd." + Environment.NewLine + Environment.NewLine +
                                    "Dit kunt u doen bij \"Wijzig instellingen (FDF)\".", Application.Current.MainWindow);
                            return false;
                        }
                        catch (ConfigurationException xmlEx)
                        {
                            Show.Dialog.Error("Het is niet gelukt de saldi balans in te lezen." + Environment.NewLine + Environment.NewLine +
                                        xmlEx.Message + Environment.NewLine + Environment.NewLine + "Controleer de instellingen van de connector en probeer het nogmaals." +
                                        Environment.NewLine + Environment.NewLine + "Dit kunt u doen bij \"Wijzig instellingen (FDF)\".",
                                        xmlEx.ToString(), false, Application.Current.MainWindow);
                            return false;
                        }
                        catch (OperationCanceledException)
                        {
                            Show.Dialog.Information("Het inlezen van de saldibalans is geannuleerd.", Application.Current.MainWindow);
                            return false;
                        }
                        catch (Exception ex)
                        {
                            Show.Dialog.Error("Er is een fout opgetreden bij het inlezen van de saldi balans." + Environment.NewLine + Environment.NewLine + ex.Message
                                , ex.ToString(), true, Application.Current.MainWindow);
                            return false;
                        }
                    }
                    else
                    {
                        throw new NotSupportedException();
                    }
                }
            }
            else
            {
                // File-based formats convert the bb_fdf row; fdfId -1 without a row is reported as
                // "XML auditfile".
                this.currentFDF = CurrentFDF.Convert(drFDF);
                // "fdfId" must be a boxed int here because of the direct unboxing cast.
                var paramFdfId = (int)parms["fdfId"];
                if (drFDF == null && paramFdfId == -1)
                {
                    BbUsageRecord.FdfNaam = "XML auditfile";
                }
                else
                {
                    BbUsageRecord.FdfNaam = drFDF != null && drFDF["FDFName"] != null ? drFDF["FDFName"].ToString() : "";
                }
            }

            // Fills the usage record sent by SendStatistics after the import; "AantalPerioden"
            // missing converts to 0.
            this.BbUsageRecord.Boekjaar = Convert.ToInt32(parms["Year"]);
            this.BbUsageRecord.Periode = Convert.ToInt32(parms["Period"]);
            this.BbUsageRecord.KlantNummer = parms["CompanyID"].ToString();
            this.BbUsageRecord.LicentieNummer = LicentieService.Current.Licentiehouder.LicentieNummer;
            this.BbUsageRecord.MedewerkerId = medewerker;
            this.BbUsageRecord.VerslagCyclus = 0;
            this.BbUsageRecord.AantalPerioden = Convert.ToInt32(parms["AantalPerioden"]);
            this.BbUsageRecord.Datum = DateTime.Now;


            try
            {
                // The version is read from the executable beside the folder before "BB-Library" in
                // the calling assembly's path; if that folder name is absent Substring throws and
                // the version becomes "niet bekend".
                var filePathname = Assembly.GetCallingAssembly().Location;
                filePathname = filePathname.Substring(0, filePathname.IndexOf("BB-Library"));
                filePathname = Path.Combine(filePathname, "PM_TordeLix.exe");

                BbUsageRecord.BbVersie = FileVersionInfo.GetVersionInfo(filePathname).FileVersion;
            }
            catch
            {
                BbUsageRecord.BbVersie = "niet bekend";
            }

            return true;
        }

        /// <summary>
        /// Deletes the connector output file after an import when the connector saved it to the
        /// data folder; delete errors are ignored.
        /// </summary>
        public void removeTempFile()
        {
            if (this.currentFDF != null && PmConnectHelperService.fdfIsWebservice(this.currentFDF.FDFID))
            {
                if (this.CurrentConnProps.dataSavedToDataFolder)
                {
                    try
                    {
                        System.IO.File.Delete(this.CurrentConnProps.CurrentOutputFile);
                    }
                    catch { }
                }
            }
        }

        /// <summary>
        /// Sends the usage record on a background task when a statistics location is configured;
        /// the caller neither waits for nor observes the task.
        /// </summary>
        public void SendStatistics(serviceBbUsageRecord usageRecord)
        {
            StatisticsServiceLocatie statisticsService = SettingsInit.Current.statisticsServiceLocatie;

            if (statisticsService == StatisticsServiceLocatie.none)
            {
                return;
            }

            System.Threading.Tasks.Task.Factory.StartNew(() =>
            {
                var statisticsServiceInstance = new PmrStatisticsService(
                    StatisticsSenderAthentication.PmrApplication,
                    statisticsService);

                // The server time token obtained first is passed along with the record.
                string serverTimeToken = statisticsServiceInstance.getServerTimeToken();

                statisticsServiceInstance.sendSaldibalansStatistics(usageRecord, serverTimeToken);
            });
        }

        #region Errors

        /// <summary>
        /// Thrown by ImportData and ExportData when parameters is null.
        /// </summary>
        public class BBParameterException : Exception
        {
            public BBParameterException() { }
            public BBParameterException(string message) : base(message) { }
            public BBParameterException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Thrown when parameters lacks "CompanyID".
        /// </summary>
        public class BBCompanyException : Exception
        {
            public BBCompanyException() { }
            public BBCompanyException(string message) : base(message) { }
            public BBCompanyException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Thrown for a Balance import or export without "Year".
        /// </summary>
        public class BBYearException : Exception
        {
            public BBYearException() { }
            public BBYearException(string message) : base(message) { }
            public BBYearException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Thrown for a Balance import or export without "Period".
        /// </summary>
        public class BBPeriodException : Exception
        {
            public BBPeriodException() { }
            public BBPeriodException(string message) : base(message) { }
            public BBPeriodException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Thrown by ImportBalance when no line could be used or the eFDFFormat.ExactOnline source
        /// holds no trial balance; ImportData shows it with hints about the format.
        /// </summary>
        public class BBInvalidDataException : Exception
        {
            public BBInvalidDataException() { }
            public BBInvalidDataException(string message) : base(message) { }
            public BBInvalidDataException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Thrown by ImportData when Database is not set.
        /// </summary>
        public class BBInvalidDataBaseException : Exception
        {
            public BBInvalidDataBaseException() { }
            public BBInvalidDataBaseException(string message) : base(message) { }
            public BBInvalidDataBaseException(string message, System.Exception inner) : base(message, inner) { }
        }

        /// <summary>
        /// Values of one parsed record: each parser fills the fields whose setting it found
        /// (JCValue from JournalCodeFormat, DEValue from DescriptionFormat and so on),
        /// PrepareToInsert normalises and stores them, and ImportBalance clears them after every
        /// record.
        /// </summary>
        private class ImportWaarden
        {
            public string JCValue;
            public string DEValue;
            public string AMDValue;
            public string AMCValue;
            /// <summary>
            /// Signed amount computed by PrepareToInsert from AMDValue and AMCValue.
            /// </summary>
            public double AMValue;
            public string RGSValue;
            public string YVALUE;
            public string PVALUE;
            public string RBEValue;
            public string PRVALUE;
            public string RVALUE;
            public string COVALUE;
            public string VIVALUE;
            public string RTVALUE;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Format settings of the current import; set by isValidFDF or doPmConnectFdfActions and
        /// cast to Hashtable wherever settings are looked up by name.
        /// </summary>
        private CurrentFDF currentFDF { get; set; }
        /// <summary>
        /// Connection and batch queue shared by every method here.
        /// </summary>
        public DataBase Database { get; set; }
        /// <summary>
        /// Set only when the format id belongs to a connector.
        /// </summary>
        public PmConnectors CurrentConnector { get; set; }
        public PMConnectorProperties CurrentConnProps { get; set; }
        public serviceBbUsageRecord BbUsageRecord { get; set; }
        private ConnectCommonApplogic currentConnectAppLogic { get; set; }
        private SnelstartParms snelStartParms { get; set; }
        /// <summary>
        /// Set by GetCurrency when it returns null.
        /// </summary>
        public string ErrorMessage { get; private set; }
        /// <summary>
        /// Stored as UserID on every balance row this instance inserts.
        /// </summary>
        public int UserID { get; set; }
        /// <summary>
        /// False after an import in which at least one valid line had no bridge link.
        /// </summary>
        public bool BridgeSchemeLinkExists { get; private set; }

        #endregion Properties

        public enum DataSource
        {
            Accountscheme,
            Balance,
            BridgeScheme,
            Bridge
        }

        /// <summary>
        /// ImportData casts parameters["RBE"] to this type; Real also enables the transaction
        /// import for audit files.
        /// </summary>
        public enum BalanceType
        {
            Real = 0,
            Budget = 1,
            Estimated = 2
        }

        public delegate void progressFunc(int myInt);

    } // BBLib
}
