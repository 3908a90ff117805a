/*
 * Reads and writes one company's bridge scheme, account scheme, bridge links and balances through
 * a single shared BRANODEX database object. The singleton's constructor loads the settings row,
 * the language list and the bridge scheme for the configured language. The bridge scheme is a tree
 * linked by Parent, browsed one level at a time. GetAccountScheme loads a company's accounts with
 * their bridge links, marks accounts that have balances as read-only and remembers the company for
 * GetBridge. SaveAccountRecords and Delete queue batch statements and run them in one ExecuteBatch
 * call, returning the error text or null.
 */
#region Using

using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Media;
using System.Text;
#endregion

namespace PM_TordeLix
{
	/// <summary>
	/// Used through the static Current instance, so every caller shares the same loaded settings,
	/// languages, bridge scheme lists and database object.
	/// </summary>
	public class BBHelpers
    {
        /// <summary>
        /// The list that lookups and tree browsing read: either the whole scheme for the current
        /// language or only the codes not yet linked to a company, depending on the last
        /// ResetBridgeScheme call.
        /// </summary>
        public List<BridgeSchemeData> BridgeScheme;
        /// <summary>
        /// Set to the same list instance as BridgeScheme whenever the whole scheme is loaded;
        /// ResetBridgeScheme with UnUsedOnly leaves it pointing at the last full list.
        /// </summary>
        public List<BridgeSchemeData> FullBridgeScheme;

        /// <summary>
        /// Journal codes of the company last passed to GetAccountScheme that count as having
        /// balances; refilled on each call.
        /// </summary>
        private List<BalanceData> Balance;
        private BRANODEX.DataBase database;
        public SettingsData Setting;
        public List<LanguageData> Languages;

        /// <summary>
        /// Created when the type is initialised, so the database connection and the initial queries
        /// run on first use of BBHelpers.
        /// </summary>
        private static BBHelpers current = new BBHelpers();
        public static BBHelpers Current
        {
            get { return current; }
        }

        /// <summary>
        /// Company ID stored by GetAccountScheme and used by GetBridge; it stays 0 until
        /// GetAccountScheme has run.
        /// </summary>
        private int RelId;

        /// <summary>
        /// Returns the Zoekcode column of tblNAW for the relation, converted with ToString.
        /// </summary>
        public string GetZoekcode(int relatieID)
        {
            return database.GetValue("Zoekcode", "tblNAW", $"RelatieId = {relatieID}").ToString();
        }

        public string GetRelatieNaam(int relatieID)
        {
            return database.GetValue("BedrijfsNaam", "tblNAW", $"RelatieId = {relatieID}").ToString();
        }

        public string GetKlantNummer(int relatieID)
        {
            return database.GetValue("KlantNr", "Klanten", $"RelatieId = {relatieID}").ToString();
        }

        public BBHelpers()
        {
            // The connection string comes from the shared configuration service, so every query in
            // this class goes to that one ODBC source.
            database = new BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);

            // Reads the settings row. If no record comes back, Setting keeps an empty SettingsData
            // with all values null.
            var settings = database.GetRecord("SELECT * FROM bb_settings");
            Setting = new SettingsData();
            if (settings != null)
            {
                // The as casts give null for a DBNull or for a column value of another type, so a
                // missing setting becomes null and does not throw.
                Setting.CurrencyID = settings["CurrencyID"] as string;
                Setting.LanguageID = settings["LanguageID"] as string;
                Setting.LinkCharacter = settings["LinkCharacter"] as string;
                Setting.GlobalTag = settings["GlobalTag"] as string;
                Setting.RowTag = settings["RowTag"] as string;
                Setting.GroupTag = settings["GroupTag"] as string;
                Setting.CurrenyRef = settings["CurrencyRef"] as string;
                Setting.UsersSystem = settings["UsersSystem"] as string;
                Setting.DecimalPoint = settings["DecimalPoint"] as string;
                Setting.db_Version = settings["db_Version"] as int?;
                Setting.LeadsheetTemplate = settings["LeadsheetTemplate"] as string;
            }

            DataTable lanDataTable = new DataTable();
            StringBuilder lSQL = new StringBuilder("SELECT * FROM bb_languages");
            database.GetData(lSQL.ToString(), lanDataTable);
            // Each row of bb_languages becomes one LanguageData. SaveAccountRecords inserts one
            // account row per entry in this list.
            Languages = (from lRow in lanDataTable.AsEnumerable()
                         select new LanguageData
                         {
                             LanguageID = lRow.Field<string>("LanguageID"),
                             Description = lRow.Field<string>("Description")
                         }).ToList();
            // This step must follow the settings load, because FillBridgeScheme filters on
            // Setting.LanguageID.
            BridgeScheme = FillBridgeScheme();
            FullBridgeScheme = BridgeScheme;
        }

        /// <summary>
        /// Gives every item in the current BridgeScheme the selection callback; items built by a
        /// later refill lack it until this runs again.
        /// </summary>
        public void SetSelectedBridgeItem(Delegate SetSelected)
        {
            foreach (var item in BridgeScheme)
            {
                // The cast throws InvalidCastException if the delegate is not a
                // BridgeSchemeData.SetSelected.
                item.SelectBridgeItem = (BridgeSchemeData.SetSelected)SetSelected;
            }
        }

        /// <summary>
        /// Returns the Description of the first BridgeScheme entry whose BridgeCode equals SubCode,
        /// or null if none matches. When BridgeScheme holds only unused codes, codes already linked
        /// to the company give null.
        /// </summary>
        public string GetSubCodeDescription(string SubCode)
        {
            if (BridgeScheme.Where(b => b.BridgeCode == SubCode) != null)
            {
                if (BridgeScheme.Where(b => b.BridgeCode == SubCode).FirstOrDefault() != null)
                {
                    return BridgeScheme.Where(b => b.BridgeCode == SubCode).FirstOrDefault().Description;
                }
                return null;
            }
            return null;
        }

        /// <summary>
        /// Builds one BridgeSchemeData for each bb_bridgescheme row in the configured language,
        /// copying every column by name.
        /// </summary>
        private List<BridgeSchemeData> FillBridgeScheme()
        {
            DataTable bridgeTable = new DataTable();
            // Single quotes in the language ID are doubled so the value stays inside the SQL
            // string literal.
            StringBuilder bSQL = new StringBuilder(String.Format("SELECT * FROM bb_bridgescheme WHERE LanguageID = '{0}'", Setting.LanguageID?.Replace("'", "''")));
            database.GetData(bSQL.ToString(), bridgeTable);
            return (from row in bridgeTable.AsEnumerable()
                    select new BridgeSchemeData
                    {
                        BridgeCode = row.Field<string>("BridgeCode"),
                        Description = row.Field<string>("Description"),
                        PLB = row.Field<string>("PLB"),
                        TurnoverCode = row.Field<string>("TurnoverCode"),
                        LanguageID = row.Field<string>("LanguageID"),
                        Parent = row.Field<string>("Parent"),
                        LastLevel = row.Field<string>("LastLevel"),
                        ActivePassive = row.Field<string>("ActivePassive"),
                        LeadsheetCode = row.Field<string>("LeadsheetCode"),
                        Version= row.Field<string>("Version")
                    }).ToList();
        }

        /// <summary>
        /// Returns the scheme entries for the configured language whose BridgeCode is not linked to
        /// the company in bb_bridge. For example, if the scheme holds A, B and C and the company
        /// links A and B, only C is returned.
        /// </summary>
        private List<BridgeSchemeData> FillUnUsedBridgeScheme(int RelatieID)
        {
            DataTable accDataTable = new DataTable();
            StringBuilder aSQL = new StringBuilder($"SELECT * FROM bb_bridge WHERE CompanyID = {RelatieID}");
            database.GetData(aSQL.ToString(), accDataTable);
            // Only the bridge codes of these links are used, as a filter on the scheme rows below.
            List<BridgeData> int_account = (from lRow in accDataTable.AsEnumerable()
                                            select new BridgeData
                                            {
                                                Rekening = lRow.Field<string>("JournalCode"),
                                                BrugCode = lRow.Field<string>("BridgeCode")
                                            }).ToList();

            DataTable lsDataTable = new DataTable();
            StringBuilder sSQL = new StringBuilder(String.Format("SELECT * FROM bb_bridgescheme WHERE LanguageID = '{0}'", Setting.LanguageID?.Replace("'", "''")));
            database.GetData(sSQL.ToString(), lsDataTable);
            List<BridgeSchemeData> leadSheet = new List<BridgeSchemeData>();
            foreach (DataRow item in lsDataTable.Rows)
            {
                string brugCode = item["BridgeCode"].ToString();
                // A scheme code is kept only when no link of this company uses it.
                if (int_account.Where(b => b.BrugCode == brugCode).Count() == 0)
                {
                    BridgeSchemeData row = new BridgeSchemeData();
                    row.BridgeCode = item.Field<string>("BridgeCode");
                    row.Description = item.Field<string>("Description");
                    row.PLB = item.Field<string>("PLB");
                    row.TurnoverCode = item.Field<string>("TurnoverCode");
                    row.LanguageID = item.Field<string>("LanguageID");
                    row.Parent = item.Field<string>("Parent");
                    row.LastLevel = item.Field<string>("LastLevel");
                    row.ActivePassive = item.Field<string>("ActivePassive");
                    row.LeadsheetCode = item.Field<string>("LeadsheetCode");
                    row.Version = item.Field<string>("Version");
                    leadSheet.Add(row);
                }
            }
            return leadSheet;
        }

        /// <summary>
        /// Replaces BridgeScheme with the full scheme or with the unused-only subset, attaches the
        /// selection callback to the new items, and returns the top level of the tree.
        /// </summary>
        public List<BridgeSchemeData> ResetBridgeScheme(int RelatieID, bool UnUsedOnly, Delegate SetSelected)
        {
            // Any earlier list is dropped here, so the returned rows come only from the reload
            // below.
            BridgeScheme = new List<BridgeSchemeData>();
            if (!UnUsedOnly)
            {
                BridgeScheme = FillBridgeScheme();
                FullBridgeScheme = BridgeScheme;
            }
            else
            {
                // FullBridgeScheme is left unchanged on this path and still holds the last full
                // load.
                BridgeScheme = FillUnUsedBridgeScheme(RelatieID);
            }
            // The items in the reloaded list are new objects, so the callback has to be attached
            // again before the list is handed out.
            SetSelectedBridgeItem(SetSelected);
            return GetBridgeSchemeRows();
        }

        /// <summary>
        /// Returns the direct children of BridgeCode, with "0" as the default parent value for the
        /// top level. They are sorted by BridgeCode as strings, so "10" comes before "9".
        /// </summary>
        public List<BridgeSchemeData> GetBridgeSchemeRows(string BridgeCode = "0")
        {
            return BridgeScheme.Where(b => b.Parent == BridgeCode).OrderBy(b => b.BridgeCode).ToList();
        }


        /// <summary>
        /// Queues deletes for the chosen tables (account scheme, bridge links, balances), limited
        /// to the company, then runs them as one batch.
        /// </summary>
        public string Delete(int RelatieID, bool deleteAccounts, bool deleteBridge, bool deleteSaldi)
        {
            // With no flag set, nothing is queued or executed and null is returned.
            if (!deleteBridge && !deleteSaldi && !deleteAccounts) return null;
            if (deleteAccounts)
            {
                var bAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_accountscheme", true, true);
                bAcc.condition.Add("CompanyID", RelatieID);
                database.BatchStatements.Add(bAcc);
            }
            if (deleteBridge)
            {
                var bDatasetData = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_bridge", true, true);
                bDatasetData.condition.Add("CompanyID", RelatieID);
                database.BatchStatements.Add(bDatasetData);
            }
            if (deleteSaldi)
            {
                var bSaldi = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_balance", true, true);
                bSaldi.condition.Add("CompanyID", RelatieID);
                database.BatchStatements.Add(bSaldi);
            }
            // On failure the error text is returned and the queued statements stay in
            // BatchStatements; they are cleared only after a successful run.
            if (!database.ExecuteBatch(null))
                return database.GetErrorMessages();

            database.BatchStatements.Clear();
            return null;
        }

        /// <summary>
        /// Looks up the bridge code linked to JournalCode for the company stored in RelId, so
        /// GetAccountScheme must run first for the intended company.
        /// </summary>
        public string GetBridge(string JournalCode)
        {
            string bc = database.GetValue("BridgeCode", "bb_bridge", $"CompanyId = {RelId} AND JournalCode = '{JournalCode?.Replace("'", "''")}'", "").ToString();
            // An empty or whitespace result counts as no link and becomes null.
            if (string.IsNullOrWhiteSpace(bc))
                return null;
            return bc;
        }


        /// <summary>
        /// Loads the company's balance markers, then its account scheme rows for the configured
        /// language, each left-joined with its bridge link. Each row becomes an AccountSchemeData
        /// wired to the three callbacks.
        /// </summary>
        public List<AccountSchemeData> GetAccountScheme(int RelatieID, Delegate doubleMethod, Delegate subCodeMethod, Delegate GetSubCodeMethod)
        {
            // Stored for later GetBridge calls.
            RelId = RelatieID;
            DataTable balDataTable = new DataTable();
            // For each journal code this takes the highest Priority among rows that have a nonzero
            // amount at priority 0 or any priority above 0. A journal code whose only rows are
            // priority 0 with amount 0 is left out and stays editable.
            StringBuilder balSQL = new StringBuilder($"SELECT distinct JournalCode, MAX(Priority) as Priority FROM bb_balance WHERE CompanyID = {RelatieID} AND ((Amount <> 0 AND Priority = 0) OR Priority > 0 ) Group by JournalCode");
            database.GetData(balSQL.ToString(), balDataTable);
            Balance = (from row in balDataTable.AsEnumerable()
                       select new BalanceData
                       {
                           JournalCode = row.Field<string>("JournalCode"),
                           IsReadOnly = true,
                           Priority = row.Field<int>("Priority")
                       }).ToList();

            DataTable accDataTable = new DataTable();
            // The LEFT JOIN keeps accounts with no bridge link; their BridgeCode is null. An
            // account with several links appears once per link.
            StringBuilder accSQL = new StringBuilder($"SELECT a.*, b.BridgeCode FROM bb_accountscheme AS a LEFT JOIN bb_bridge as b ON a.CompanyID = b.CompanyID AND a.JournalCode = b.JournalCode WHERE a.CompanyID = {RelatieID} AND a.LanguageID = '{Setting.LanguageID?.Replace("'", "''")}'");
            database.GetData(accSQL.ToString(), accDataTable);


            // Accounts found in Balance get the second brush as background; all others get white.
            var bc = new BrushConverter();
            Brush WhiteBrush = bc.ConvertFrom("White") as Brush;
            Brush RedBrush = bc.ConvertFrom("#FF999999") as Brush;

            return (from row in accDataTable.AsEnumerable()
                    select new AccountSchemeData
                    {
                        // The Original values keep what was loaded so SaveAccountRecords can find
                        // changes and match the stored rows. LastImportedDescription is null when
                        // it equals Description ignoring case, or when it is empty; for example,
                        // "Kas" against "KAS" gives null. The delegate casts throw if a callback
                        // has the wrong type.
                        JournalCode = row.Field<string>("JournalCode"),
                        OriginalJournalCode = row.Field<string>("JournalCode"),
                        Description = row.Field<string>("Description"),
                        OriginalDescription = row.Field<string>("Description"),
                        ReportingCode = row.Field<string>("ReportingCode"),
                        InsertLanguageID = row.Field<string>("InsertLanguageID"),
                        LastImportedDescription = (row.Field<string>("Description") ?? "").ToLower() == (row.Field<string>("LastImportedDescription") ?? "").ToLower() ? null : row.Field<string>("LastImportedDescription") == "" ? null : row.Field<string>("LastImportedDescription"),
                        RgsCode = row.Field<string>("RgsCode"),
                        OriginalRgsCode = row.Field<string>("RgsCode"),
                        BridgeCode = row.Field<string>("BridgeCode"),
                        OriginalBridgeCode = row.Field<string>("BridgeCode"),
                        BridgeDescription = GetSubCodeDescription(row.Field<string>("BridgeCode")),
                        IsReadOnly = Balance.Where(b => b.JournalCode == row.Field<string>("JournalCode")).Count() > 0,
                        IsReadOnlyBackColor = Balance.Where(b => b.JournalCode == row.Field<string>("JournalCode")).Count() == 0 ? WhiteBrush : RedBrush,
                        CheckMethod = (AccountSchemeData.CheckDoubles)doubleMethod,
                        CheckSubCode = (AccountSchemeData.CheckBridge)subCodeMethod,
                        GetSubCode = (AccountSchemeData.GetBridge)GetSubCodeMethod,
                        ShowLastImported = false
                    }).ToList();
        }

        /// <summary>
        /// Turns the edit state of each record into batch statements for the company and runs them
        /// together. Records with IsModified false are skipped.
        /// </summary>
        public string SaveAccountRecords(int RelatieID, List<AccountSchemeData> RecordList)
        {
            // Clears statements left from an earlier failed batch so they are not run again here.
            database.ClearBatch();
            // Holds the original journal codes of deleted records seen in this call, one entry per
            // deletion, for the multiple-link check below.
            List<string> bridgeCode = new List<string>();
            foreach (AccountSchemeData record in RecordList)
            {
                if (record.IsModified)
                {
                    // A record that is both added and deleted falls through to the delete branch,
                    // which works on OriginalJournalCode.
                    if (record.IsAdded && !record.IsDeleted)
                    {
                        // One account scheme row is inserted for each language, all with the same
                        // Description. InsertLanguageID records the configured language.
                        foreach (var lan in Languages)
                        {
                            var bSave = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Insert, "bb_accountscheme", true, true);
                            bSave.fields.Add("CompanyID", RelatieID);
                            bSave.fields.Add("JournalCode", record.JournalCode);
                            bSave.fields.Add("Description", record.Description);
                            bSave.fields.Add("ReportingCode", null);
                            bSave.fields.Add("LanguageID", lan.LanguageID);
                            bSave.fields.Add("InsertLanguageID", Setting.LanguageID);
                            bSave.fields.Add("LastImportedDescription", null);
                            bSave.fields.Add("RgsCode", record.RgsCode);
                            database.BatchStatements.Add(bSave);
                        }
                        // Any existing link for the new journal code is deleted first, so the
                        // insert below leaves at most this one link from this record.
                        var brDel = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_bridge", true, true);
                        brDel.condition.Add("CompanyID", RelatieID);
                        brDel.condition.Add("JournalCode", record.JournalCode);
                        database.BatchStatements.Add(brDel);

                        if (!string.IsNullOrWhiteSpace(record.BridgeCode))
                        {
                            var lAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Insert, "bb_bridge", true, true);
                            lAcc.fields.Add("CompanyID", RelatieID);
                            lAcc.fields.Add("JournalCode", record.JournalCode);
                            lAcc.fields.Add("BridgeCode", record.BridgeCode);
                            database.BatchStatements.Add(lAcc);
                        }
                    }
                    else if (record.IsDeleted)
                    {
                        // keep stops the account and balance rows from being deleted while other
                        // links of the same journal code still remain.
                        bool keep = false;
                        // The count comes from the database before the batch runs, so deletes
                        // queued earlier in this call do not lower it.
                        int count = database.GetCount("bb_bridge", $"CompanyID = {RelatieID} AND JournalCode = '{record.OriginalJournalCode?.Replace("'", "''")}'");
                        if (count > 1)//Meervoudige BrugCode
                        {
                            bridgeCode.Add(record.OriginalJournalCode);
                            // With count 3, the first and second deleted records for the journal
                            // code give 1 and 2, both below 3, so the account is kept; the third
                            // gives 3, and the account scheme and balance rows are deleted.
                            if (bridgeCode.Count(i => i == record.OriginalJournalCode) < count)
                            {
                                keep = true;
                            }
                        }
                        // Only the record's own link is deleted, matched on its original journal
                        // code and original bridge code.
                        if (!string.IsNullOrWhiteSpace(record.OriginalBridgeCode))
                        {
                            var bAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_bridge", true, true);
                            bAcc.condition.Add("CompanyID", RelatieID);
                            bAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                            bAcc.condition.Add("BridgeCode", record.OriginalBridgeCode);
                            database.BatchStatements.Add(bAcc);
                        }

                        // The account scheme delete has no language condition, so it removes the
                        // rows for every language.
                        if (!keep)
                        {
                            var bAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_accountscheme", true, true);
                            bAcc.condition.Add("CompanyID", RelatieID);
                            bAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                            database.BatchStatements.Add(bAcc);

                            var balAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_balance", true, true);
                            balAcc.condition.Add("CompanyID", RelatieID);
                            balAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                            database.BatchStatements.Add(balAcc);
                        }
                    }
                    else //Modified
                    {
                        // Covers bridge link changes: none to some inserts a link, some to none
                        // deletes it, and one code to another updates it.
                        if (string.IsNullOrWhiteSpace(record.OriginalBridgeCode))
                        {
                            if (!string.IsNullOrWhiteSpace(record.BridgeCode))
                            {
                                var lAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Insert, "bb_bridge", true, true);
                                lAcc.fields.Add("CompanyID", RelatieID);
                                lAcc.fields.Add("JournalCode", record.JournalCode);
                                lAcc.fields.Add("BridgeCode", record.BridgeCode);
                                database.BatchStatements.Add(lAcc);
                            }
                        }
                        else
                        {
                            if (string.IsNullOrWhiteSpace(record.BridgeCode))
                            {
                                var bAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_bridge", true, true);
                                bAcc.condition.Add("CompanyID", RelatieID);
                                bAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                                bAcc.condition.Add("BridgeCode", record.OriginalBridgeCode);
                                database.BatchStatements.Add(bAcc);
                            }
                            else
                            {
                                // The update matches the stored link by its original codes and
                                // writes only the fields that changed.
                                if (record.OriginalBridgeCode != record.BridgeCode || record.OriginalJournalCode != record.JournalCode)
                                {
                                    var bAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Update, "bb_bridge", true, true);
                                    bAcc.condition.Add("CompanyID", RelatieID);
                                    bAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                                    bAcc.condition.Add("BridgeCode", record.OriginalBridgeCode);
                                    if (record.OriginalJournalCode != record.JournalCode)
                                        bAcc.fields.Add("JournalCode", record.JournalCode);
                                    if (record.OriginalBridgeCode != record.BridgeCode)
                                        bAcc.fields.Add("BridgeCode", record.BridgeCode);
                                    database.BatchStatements.Add(bAcc);
                                }
                            }
                        }
                        // The account scheme update is queued only when the journal code,
                        // description or RGS code differ from what was loaded.
                        if (record.JournalCode != record.OriginalJournalCode || record.Description != record.OriginalDescription || record.RgsCode != record.OriginalRgsCode)
                        {
                            var aAcc = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Update, "bb_accountscheme", true, true);
                            aAcc.condition.Add("CompanyID", RelatieID);
                            // With no language condition, a changed description or code is written
                            // to the rows for every language of this journal code.
                            aAcc.condition.Add("JournalCode", record.OriginalJournalCode);
                            if (record.JournalCode != record.OriginalJournalCode)
                                aAcc.fields.Add("JournalCode", record.JournalCode);
                            if (record.Description != record.OriginalDescription)
                                aAcc.fields.Add("Description", record.Description);
                            if (record.RgsCode != record.OriginalRgsCode)
                                aAcc.fields.Add("RgsCode", record.RgsCode);
                            database.BatchStatements.Add(aAcc);
                        }
                    }
                }
            }
            // Returns the database error text when the batch fails, otherwise null.
            if (!database.ExecuteBatch(null))
                return database.GetErrorMessages();
            return null;
        }
    }
}
