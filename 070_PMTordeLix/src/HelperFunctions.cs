/*
 * Reads and writes bookkeeping data through one shared database object: accounts, existing entries
 * in bb_balance, journal templates and leadsheet groupings. Initialize must run first, because it
 * creates the database object and sets the window that every error dialog uses. GetAccounts must
 * then fill the account cache, because the three booking loaders resolve each journal code to an
 * account record by searching that cache. Writes are not run at once: they are queued as batch
 * statements on the database object and run by CommitDataBaseActions, which stores any failure
 * text in BewaarFoutMelding. Read errors are shown in a dialog instead.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using BRANODEX;
using static BRANODEX.CompositeControls.Show;

namespace PM_TordeLix
{
    public static class HelperFunctions
    {
        /// <summary>
        /// Owner window for every dialog shown here; it stays null until Initialize is called.
        /// </summary>
        private static Window wdw {get;set;}

        /// <summary>
        /// Creates the database object from the configured ODBC connection string and gives the
        /// same instance to bbLib, so the currency lookups in BewaarBoeking run on this connection.
        /// </summary>
        public static void Initialize(Window window)
        {
            db = new BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);
            bbLib.Database = db;
            HelperFunctions.wdw = window;
        }

        /// <summary>
        /// Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. a'b becomes
        /// a''b. A null input returns null.
        /// </summary>
        private static string EscapeSql(string value)
        {
            return value?.Replace("'", "''");
        }

        /// <summary>
        /// Returns null on a query error, after showing the error, so callers can tell a failure
        /// from an empty list.
        /// </summary>
        public static List<BestaandeBoekingRecord> GetBestaandeBoekingen(int relatieId, int jaar, int periode)
        {
            DataTable boekingenTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT distinct JournaalpostVolgnummer, Code, Recat from bb_balance WHERE CompanyID = {0} AND Year = {1} AND Period = {2}", relatieId, jaar, periode);
            db.GetData(sqlStatement.ToString(), boekingenTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Information("ERROR: " + db.GetErrorMessages(), wdw);
                return null;
            }
            List<BestaandeBoekingRecord> bestaandeBoekingen = new List<BestaandeBoekingRecord>();
            foreach (DataRow row in boekingenTable.Rows)
            {
                // Rows with a null or empty Code are left out of the result.
                if (misc.Null2String(row["Code"], "") == "")
                    continue;
                BestaandeBoekingRecord bestaandeBoekingRecord = new BestaandeBoekingRecord
                {
                    Code = misc.Null2String(row["Code"], ""),
                    ID = misc.Null2Int(row["JournaalpostVolgnummer"],0),
                };
                // A null Recat is read as "N". "F" maps to Fiscaal, "Y" to Herrubriceringen and
                // any other value to Alles. BewaarBoekingRegel applies the reverse mapping when it
                // writes.
                var recat = misc.Null2String(row["Recat"], "N");
                bestaandeBoekingRecord.Recat = recat == "F" ? Boekingen.BoekingsFilter.Fiscaal : recat == "Y" ? Boekingen.BoekingsFilter.Herrubriceringen : Boekingen.BoekingsFilter.Alles;
                bestaandeBoekingen.Add(bestaandeBoekingRecord);
            }
            return bestaandeBoekingen;
        }

        /// <summary>
        /// Joins each leadsheet code to the rubric row with the same SubRubriekID within the named
        /// rubric template. MAX collapses the group to one "id - description" label per code. After
        /// a query error the error is shown and the rows read so far are still returned.
        /// </summary>
        public static List<LeadsheetRecord> GetLeadsheets(SjabloonRecord rubriek)
        {
            if (rubriek == null)
            {
                return null;
            }
            DataTable leadsheetTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT a.LeadsheetCode, MAX(b.SubRubriekID + ' - ' + b.SubRubriekOmschrijving) as Omschrijving " +
                                      " FROM bb_LeadsheetSubCodes a, tblRubrieken b WHERE a.RubriekSjabloon = b.RubriekSjabloon  AND a.LeadsheetCode = b.SubRubriekID " +
                                      " AND a.RubriekSjabloon = '{0}' GROUP BY a.LeadsheetCode", EscapeSql(rubriek.Naam));
            db.GetData(sqlStatement.ToString(), leadsheetTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Error(db.GetErrorMessages(), wdw);
            }
            List<LeadsheetRecord> leadsheets = new List<LeadsheetRecord>();

            foreach (DataRow row in leadsheetTable.Rows)
            {
                LeadsheetRecord leadsheet = new LeadsheetRecord
                {
                    Code = misc.Null2String(row[0], ""),
                    Naam = misc.Null2String(row[1], ""),
                };

                leadsheets.Add(leadsheet);
            }

            return leadsheets;
        }

        /// <summary>
        /// Lists every distinct rubric template name found in the leadsheet subcode table. The
        /// names are wrapped as SjabloonRecord so they can be passed to GetLeadsheets and
        /// GetLeadsheetBoeking.
        /// </summary>
        public static List<SjabloonRecord> GetRubriekSjablonen()
        {
            DataTable leadsheetTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT RubriekSjabloon FROM bb_LeadsheetSubCodes");
            db.GetData(sqlStatement.ToString(), leadsheetTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Error(db.GetErrorMessages(), wdw);
            }
            List<SjabloonRecord> sjablonen = new List<SjabloonRecord>();

            foreach (DataRow row in leadsheetTable.Rows)
            {
                SjabloonRecord sjabloon = new SjabloonRecord
                {
                    Naam = misc.Null2String(row[0], ""),
                };

                sjablonen.Add(sjabloon);
            }

            return sjablonen;
        }
        /// <summary>
        /// Returns the company's own journal templates together with the general ones, which are
        /// stored under CompanyID -1.
        /// </summary>
        public static List<SjabloonRecord> GetSjablonen(int relatieId)
        {
            DataTable sjabloonTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT Name, CompanyID FROM bb_journaalTemplates WHERE CompanyID in ( -1, {0} )", relatieId);
            db.GetData(sqlStatement.ToString(), sjabloonTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Error(db.GetErrorMessages(), wdw);
            }
            List<SjabloonRecord> sjablonen = new List<SjabloonRecord>();

            foreach (DataRow row in sjabloonTable.Rows)
            {
                SjabloonRecord sjabloon = new SjabloonRecord
                {
                    Naam = misc.Null2String(row[0], ""),
                    Algemeen = misc.Null2Int(row[1], -1) == -1
                };

                sjablonen.Add(sjabloon);
            }

            return sjablonen;
        }

        /// <summary>
        /// Creates an empty booking collection with the caller's change handler already attached,
        /// ready for rows the user adds by hand.
        /// </summary>
        public static System.Collections.ObjectModel.ObservableCollection<BoekingRecord> NieuweBoeking(System.Collections.Specialized.NotifyCollectionChangedEventHandler collectionChangedEventHandler)
        {
            var observableColl = new System.Collections.ObjectModel.ObservableCollection<BoekingRecord>();

            observableColl.CollectionChanged += collectionChangedEventHandler;

            return observableColl;
        }

        /// <summary>
        /// True when bb_bridge holds at least one row linking this journal code to the company.
        /// </summary>
        public static bool IsRekeningGekoppeld(string rekeningNummer, int companyID)
        {
            return (db.GetCount("JournalCode", "bb_bridge", string.Format("CompanyID = {0} AND JournalCode = '{1}'", companyID, EscapeSql(rekeningNummer))) > 0);
        }

        /// <summary>
        /// Builds an empty booking line for each account in a template, with zero amounts and no
        /// remarks. It first looks for a company template whose codes are account codes. If that
        /// finds nothing, it falls back to a general template (CompanyID -1), whose codes are
        /// bridge codes, and maps them to the company's accounts through bb_bridge.
        /// </summary>
        public static System.Collections.ObjectModel.ObservableCollection<BoekingRecord> GetSjabloonBoeking(int relatieId, string taal, SjabloonRecord sjabloon, System.Collections.Specialized.NotifyCollectionChangedEventHandler collectionChangedEventHandler,
                                                                                                             System.ComponentModel.PropertyChangedEventHandler propertyChangedEventHandler)
        {
            if (sjabloon == null)
            {
                return null;
            }
            DataTable boekingenTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT " +
                                      "      a.JournalCode FROM " +
                                      " bb_accountscheme a, " +
                                      "       bb_journaalTemplates t " +
                                      " WHERE a.JournalCode = t.Code " +
                                      " AND   a.CompanyID = t.CompanyID " +
                                      " AND   a.CompanyID = {0} " +
                                      " AND   a.languageID = '{2}' " +
                                      " AND   t.Name = '{1}' AND   t.CompanyID = {0} ", relatieId, EscapeSql(sjabloon.Naam), EscapeSql(taal));
            
            db.GetData(sqlStatement.ToString(), boekingenTable);

            // The fallback runs only when the company-specific query returned no rows.
            if (boekingenTable.Rows.Count <= 0)
            {
                // Clears the builder so the second query does not get appended to the first one.
                sqlStatement.Remove(0, sqlStatement.Length);
                sqlStatement.AppendFormat("SELECT DISTINCT " +
                                          "      a.JournalCode FROM " +
                                          " bb_bridge a, bb_bridgescheme b, " +
                                          "       bb_journaalTemplates t " +
                                          " WHERE b.languageID = '{2}' " +
                                          " AND   t.Name = '{1}' AND   a.CompanyID = {0} AND t.CompanyID = -1 AND " +
                                          "       a.BridgeCode = b.BridgeCode AND   t.Code = b.BridgeCode", relatieId, EscapeSql(sjabloon.Naam), EscapeSql(taal));
                db.GetData(sqlStatement.ToString(), boekingenTable);
            }
            // This check covers both queries, because the error count is only read after the
            // fallback.
            if (db.ErrorCount > 0)
            {
                Dialog.Error(db.GetErrorMessages(), wdw);
            }
            var boekingen = new System.Collections.ObjectModel.ObservableCollection<BoekingRecord>();
            foreach (DataRow row in boekingenTable.Rows)
            {
                if (misc.Null2String(row["JournalCode"], "") == "")
                    continue;
                BoekingRecord boekingRecord = new BoekingRecord
                {
                    RekeningRecord = _accountRecords.FirstOrDefault(r => r.Rekening == misc.Null2String(row["JournalCode"], "")),
                    Opmerking = @"",
                    Bedrag = 0,
                    RelatieID = relatieId
                };

                boekingRecord.PropertyChanged += propertyChangedEventHandler;
                boekingen.Add(boekingRecord);
                boekingen.CollectionChanged += collectionChangedEventHandler;
            }

            return boekingen;
        }

        /// <summary>
        /// Builds an empty booking line for each company account whose bridge code is a subcode of
        /// the chosen leadsheet in the chosen rubric template. In the format string, {0} is the
        /// rubric name, {1} the leadsheet code, {2} the language and {3} the company.
        /// </summary>
        public static System.Collections.ObjectModel.ObservableCollection<BoekingRecord> GetLeadsheetBoeking(int relatieId, string taal, SjabloonRecord rubriek, LeadsheetRecord leadsheet, 
                                                                                                              System.Collections.Specialized.NotifyCollectionChangedEventHandler collectionChangedEventHandler,
                                                                                                              System.ComponentModel.PropertyChangedEventHandler propertyChangedEventHandler)
        {
            if (rubriek == null || leadsheet == null)
            {
                return null;
            }
            DataTable boekingenTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT " +
                                      "       a.journalcode as JournalCode FROM " +
                                      " bb_accountscheme a, bb_bridge g, bb_LeadsheetSubCodes l " +
                                      " WHERE g.BridgeCode = l.SubCode " +
                                      " AND   a.journalcode = g.journalcode " +
                                      " AND   a.companyID = {3} " +
                                      " AND   g.companyID = {3} " +
                                      " AND   a.languageID = '{2}' "+
                                      " AND   l.RubriekSjabloon = '{0}' " +
                                      " AND   l.LeadsheetCode = '{1}'", EscapeSql(rubriek.Naam), EscapeSql(leadsheet.Code), EscapeSql(taal), relatieId);

            db.GetData(sqlStatement.ToString(), boekingenTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Error(db.GetErrorMessages(), wdw);
            }
            var boekingen = new System.Collections.ObjectModel.ObservableCollection<BoekingRecord>();
            foreach (DataRow row in boekingenTable.Rows)
            {
                if (misc.Null2String(row["JournalCode"], "") == "")
                    continue;
                BoekingRecord boekingRecord = new BoekingRecord
                {
                    RekeningRecord = _accountRecords.FirstOrDefault(r => r.Rekening == misc.Null2String(row["JournalCode"], "")),
                    Opmerking = @"",
                    Bedrag = 0,
                    RelatieID = relatieId
                };

                boekingRecord.PropertyChanged += propertyChangedEventHandler;
                boekingen.Add(boekingRecord);
                boekingen.CollectionChanged += collectionChangedEventHandler;
            }

            return boekingen;
        }

        /// <summary>
        /// Loads the saved lines of one entry, identified by company, year, period and code. Only
        /// rows with RBE 'R' are read, and Priority &gt; 0 leaves out the zero-priority placeholder
        /// rows that BewaarBoeking writes. The code argument must not be null, because Replace is
        /// called on it directly. Returns null on a query error.
        /// </summary>
        public static System.Collections.ObjectModel.ObservableCollection<BoekingRecord> GetBoeking(int relatieId, int jaar, int periode, string code, 
                                                                                                    System.Collections.Specialized.NotifyCollectionChangedEventHandler collectionChangedEventHandler,
                                                                                                    System.ComponentModel.PropertyChangedEventHandler propertyChangedEventHandler)
        {
            DataTable boekingenTable = new DataTable();

            var sqlStatement = new StringBuilder();
            sqlStatement.AppendFormat("SELECT DISTINCT " +
                                      "       JournalCode AS JournalCode, " +
                                      "       Remark AS Remark, " +
                                      "       Recat AS Recat, " +
                                      "       Amount as Amount, JournaalpostVolgnummer, Priority FROM " +
                                      " bb_balance WHERE CompanyID = {0} " +
                                      " AND   [Year] = {1} " +
                                      " AND   Period = {2} " +
                                      " AND   Code = '{3}' " +
                                      " AND   RBE = '{4}'  " +
                                      " AND   Priority > 0  ", relatieId, jaar, periode, code.Replace("'", "''"), "R");
            db.GetData(sqlStatement.ToString(), boekingenTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Information("ERROR: " + db.GetErrorMessages(), wdw);
                return null;
            }
            var boekingen = new System.Collections.ObjectModel.ObservableCollection<BoekingRecord>();
            foreach (DataRow row in boekingenTable.Rows)
            {
                BoekingRecord boekingRecord = new BoekingRecord
                {
                    RekeningRecord = _accountRecords.FirstOrDefault(r => r.Rekening == (row.Field<string>("JournalCode") ?? "")),
                    Opmerking = row.Field<string>("Remark") ?? "",
                    Bedrag = row.Field<double?>("Amount") ?? 0,
                    Priority = row.Field<int?>("Priority") ?? 0,
                    Rekening = row.Field<string>("JournalCode") ?? "",
                    PropertyChangedEvent = propertyChangedEventHandler,
                    CollectionChangedEvent = collectionChangedEventHandler,
                    RelatieID = relatieId
                };

                boekingen.Add(boekingRecord);
            }

            return boekingen;
        }

        /// <summary>
        /// Only queues a delete of every RBE 'R' row for this company, period and code. Nothing
        /// runs until CommitDataBaseActions. A blank code queues nothing, so BewaarBoeking deletes
        /// nothing when the entry has no original code.
        /// </summary>
        public static void VerwijderBoeking(int relatieId, int jaar, int periode, string code)
        {
            if (string.IsNullOrWhiteSpace(code))
            {
                return;
            }
            Hashtable filterFieldsDelete = new Hashtable();

            filterFieldsDelete["CompanyID"] = relatieId;
            filterFieldsDelete["Year"] = jaar;
            filterFieldsDelete["Period"] = periode;
            filterFieldsDelete["RBE"] = @"R";
            filterFieldsDelete["Code"] = code;

            var delete = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_balance", false, false, null, filterFieldsDelete);
            db.BatchStatements.Add(delete);

        }

        /// <summary>
        /// An empty or null list counts as success and writes nothing. When the name already
        /// exists, every template with that name for this company is deleted before the insert.
        /// </summary>
        public static bool BewaarSjabloon(string sjabloonNaam, int relatieId, System.Collections.ObjectModel.ObservableCollection<BoekingRecord> boekingen)
        {
            if (boekingen == null || boekingen.Count == 0)
            {
                return true;
            }
            // The existence check matches on the template name alone.
            if (db.GetCount("bb_journaaltemplates", "Name = '" + EscapeSql(sjabloonNaam) + "'") > 0)
            {
                var result = Dialog.Question("Een sjabloon met deze naam bestaat al, wilt u die vervangen?", MessageBoxButton.YesNo, wdw);
                // Both Yes and OK are taken as consent. The delete is only queued, so it runs in
                // the same batch as the inserts below.
                if (result == MessageBoxResult.Yes || result == MessageBoxResult.OK)
                {
                    Hashtable filterFieldsDelete = new Hashtable();

                    filterFieldsDelete["Name"] = sjabloonNaam;
                    filterFieldsDelete["CompanyID"] = relatieId;
                    var delete = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Delete, "bb_journaaltemplates", false, false, null, filterFieldsDelete);
                    db.BatchStatements.Add(delete);

                }
                else
                {
                    // Stores the cancel text so the caller can show why the save returned false.
                    BewaarFoutMelding = "U heeft het opslaan van het sjabloon geannuleerd";
                    return false;
                }
            }

            foreach (BoekingRecord boeking in boekingen)
            {
                Hashtable filterFields = new Hashtable();

                filterFields["CompanyID"] = relatieId;
                // General templates (relatieId -1) store the bridge code and company templates
                // store the account number. This matches the two lookups in GetSjabloonBoeking.
                filterFields["Code"] = (relatieId == -1 ? boeking.RekeningRecord.SubCode : boeking.RekeningRecord.Rekening);
                filterFields["Name"] = sjabloonNaam;

                var insert = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Insert, "bb_journaaltemplates", true, false, filterFields, null);
                db.BatchStatements.Add(insert);
            }
            return CommitDataBaseActions();
        }

        /// <summary>
        /// Runs every queued statement as one batch. The queue is cleared whether or not the batch
        /// succeeds, so a failed batch is not sent again on the next commit. On failure, the error
        /// text and the failing statement are kept in BewaarFoutMelding.
        /// </summary>
        public static bool CommitDataBaseActions()
        {
            if (!db.ExecuteBatch(null))
            {
                BewaarFoutMelding = "ERROR: " + db.GetErrorMessages() + Environment.NewLine + Environment.NewLine + db.Statement;
                db.BatchStatements.Clear();
                return false;
            }
            db.BatchStatements.Clear();
            return true;
        }

        /// <summary>
        /// Saves one entry. It deletes the rows stored under the original code, then writes each
        /// line that has a non-zero amount under the new code. All lines share one sequence number,
        /// which is one above the current maximum for the company and period: a maximum of 7 gives
        /// 8, and no rows gives 0 and then 1. Each line is committed on its own, and the method
        /// returns false at the first line that fails.
        /// </summary>
        public static bool BewaarBoeking(int relatieId, int jaar, int periode, string code, string originalcode, Boekingen.BoekingsFilter recat, System.Collections.ObjectModel.ObservableCollection<BoekingRecord> boekingen)
        {
            // Fetches the currency matrix for this period. BewaarBoekingRegel reads it, so it must
            // be set before any line is written.
            _currencyMatrix = bbLib.GetCurrency(relatieId, jaar, periode);

            int volgnummer = misc.Null2Int(db.GetMax("JournaalpostVolgnummer", "bb_balance", "companyID = " + relatieId + " AND [Year] = " + jaar + " AND [Period] = " + periode + " AND RBE = 'R'"), 0);
            volgnummer++;

            VerwijderBoeking(relatieId, jaar, periode, originalcode);
            // Commits the delete before any insert, so rows written under the same code are not
            // removed by this delete. The result of this commit is not checked.
            CommitDataBaseActions();

            foreach (BoekingRecord boeking in boekingen)
            {
                // Lines with a zero amount are skipped and not stored.
                if (boeking.Bedrag == 0)
                    continue;

                var sqlCmd = string.Format("select max(priority) from bb_balance" +
                                              "  where CompanyID = {0} " +
                                              " AND JournalCode = '{1}' " +
                                              " AND [Year] = {2} " +
                                              " AND [Period] = {3} " +
                                              " AND RBE = 'R'", relatieId, EscapeSql(boeking.RekeningRecord.Rekening), jaar, periode);
                var r = db.GetRecord(sqlCmd);
                int priority = 0;
                // When GetRecord returns null, a placeholder row is queued first, with zero amount
                // and priority 0. The amount is set to 0 only while that row is queued and is then
                // restored, so the real line below keeps its amount.
                if (r == null)
                {
                    var amountOrg = boeking.Bedrag;
                    boeking.Bedrag = 0;
                    BewaarBoekingRegel(relatieId, jaar, periode, code, 0, recat, boeking, null);
                    boeking.Bedrag = amountOrg;
                }
                else
                {
                    priority = misc.Null2Int(r[0],0);
                }
                // The new line gets one more than the highest priority for this account and
                // period: a maximum of 3 gives 4, and the placeholder path gives 1.
                priority++;
                BewaarBoekingRegel(relatieId, jaar, periode, code, priority, recat, boeking, volgnummer);
                if (!CommitDataBaseActions())
                {
                    return false;
                }
            }
            return CommitDataBaseActions();
        }

        /// <summary>
        /// Queues an insert of one bb_Balance row for a booking line. It only queues the insert, so
        /// the caller must commit it. The currency value comes from the matrix row "R" and the
        /// account's profit/loss-or-balance column, or column "B" when that value is empty.
        /// </summary>
        public static void BewaarBoekingRegel(int relatieId, int jaar, int periode, string code, int priority, Boekingen.BoekingsFilter recat, BoekingRecord boeking, int? volgnummer)
        {
            Hashtable fields = new Hashtable();

            fields["CompanyID"] = relatieId;
            fields["Year"] = jaar;
            fields["Period"] = periode;
            fields["RBE"] = @"R";
            fields["Code"] = code;
            fields["JournalCode"] = boeking.RekeningRecord.Rekening;
            fields.Add("CurrencyValue", (boeking.RekeningRecord.VenW == "" ? _currencyMatrix["R", "B"] : _currencyMatrix["R", boeking.RekeningRecord.VenW]));
            fields["Amount"] = boeking.Bedrag;
            fields["Priority"] = priority;
            fields["Remark"] = boeking.Opmerking;
            fields["Visited"] = @"N";
            fields["Recat"] = (recat == Boekingen.BoekingsFilter.Herrubriceringen ? "Y" : (recat == Boekingen.BoekingsFilter.Fiscaal ? "F" : "N"));
            fields["UserId"] = BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId;
            fields["TimeStamp"] = DateTime.Now;
            fields["JournaalpostVolgnummer"] = volgnummer;

            // filterFields is the same Hashtable as fields, not a copy. The overrides below
            // therefore change the values that get inserted.
            var filterFields = fields;

            // At priority 0 the row becomes a placeholder: no code, no remark, zero amount and
            // Recat "N". Called with a null volgnummer, it also has no sequence number.
            if (priority == 0)
            {
                filterFields["Code"] = null;
                filterFields["Amount"] = 0;
                filterFields["Priority"] = 0;
                filterFields["Remark"] = null;
                filterFields["Visited"] = "N";
                filterFields["Recat"] = "N";
            }

            var insert = new BRANODEX.DataBase.BatchStatement(BRANODEX.DataBase.Actions.Insert, "bb_Balance", false, false, filterFields, null);
            db.BatchStatements.Add(insert);
        }

        /// <summary>
        /// Loads the company's accounts with Dutch descriptions, trimmed, leaving out blank account
        /// codes. The left joins keep accounts that have no bridge link, so for those the bridge
        /// code, bridge description and profit/loss-or-balance value come from NULL columns. On
        /// success the list is also stored as the cache the booking loaders read. On a query error
        /// the method returns null and the cache keeps its old contents.
        /// </summary>
        public static List<AccountRecord> GetAccounts(int relatieId)
        {
            DataTable accountsTable = new DataTable();
            var sqlStatement = $@"
			SELECT 
				LTRIM(RTRIM([accountScheme].[JournalCode])) AS [AccountCode]
				, LTRIM(RTRIM([accountScheme].[Description])) AS [AccountDescription]
				, LTRIM(RTRIM([accountScheme].[RgsCode])) AS [RgsCode]
				, LTRIM(RTRIM([bridge].[BridgeCode])) AS [BridgeCode]
				, LTRIM(RTRIM([bridgeScheme].[Description])) AS [BridgeDescription]
				, LTRIM(RTRIM([bridgeScheme].[PLB])) AS [ProfitLossOrBalance] 
			FROM [bb_accountscheme] AS [accountScheme] 
			LEFT JOIN [bb_bridge] AS [bridge] ON [accountScheme].[JournalCode] = [bridge].[JournalCode] AND [accountScheme].[CompanyID] = [bridge].[CompanyID] 
			LEFT JOIN [bb_bridgescheme] AS [bridgeScheme] ON [bridge].[BridgeCode] = [bridgeScheme].[BridgeCode] AND [accountScheme].[LanguageID] = [bridgeScheme].[LanguageID] 
			WHERE 
				[accountScheme].[CompanyID] = {relatieId} 
				AND [accountScheme].[LanguageID] = 'NL' 
				AND LTRIM(RTRIM([accountScheme].[JournalCode])) <> ''";
            db.GetData(sqlStatement, accountsTable);
            if (db.ErrorCount > 0)
            {
                Dialog.Information("ERROR: " + db.GetErrorMessages(), wdw);
                return null;
            }
            _accountRecords = accountsTable.Rows.Cast<DataRow>()
                .Select(row =>
                {
                    var account = new AccountRecord()
                    {
                        Rekening = row.ValueOf<string>("AccountCode"),
                        Omschrijving = row.ValueOf<string>("AccountDescription"),
                        SubCode = row.ValueOf<string>("BridgeCode"),
                        SubCodeOmschrijving = row.ValueOf<string>("BridgeDescription"),
                        VenW = row.ValueOf<string>("ProfitLossOrBalance"),
                        RgsCode = row.ValueOf<string>("RgsCode")
                    };

                    return account;
                })
                .ToList();

            return _accountRecords;
        }

        /// <summary>
        /// A null or empty collection gives 0.
        /// </summary>
        public static double CalculateTotal(System.Collections.ObjectModel.ObservableCollection<BoekingRecord> boekingen)
        {
            if (boekingen == null)
            {
                return 0;
            }
            return boekingen.Sum(boeking => boeking.Bedrag);
        }

        /// <summary>
        /// Shared database object. Initialize sets it, and the batch queue on it is shared by every
        /// write method here.
        /// </summary>
        public static BRANODEX.DataBase db;
        /// <summary>
        /// Currency matrix for the period being saved. BewaarBoeking sets it and BewaarBoekingRegel
        /// reads it.
        /// </summary>
        private static BRANODEX.DataMatrix _currencyMatrix;
        /// <summary>
        /// Account cache. GetAccounts fills it, and the booking loaders search it to resolve
        /// journal codes.
        /// </summary>
        private static List<AccountRecord> _accountRecords;
        public static BRANODEX.Miscelaneous misc = new BRANODEX.Miscelaneous();
        public static BRANODEX.BBLib bbLib = new BRANODEX.BBLib();

        /// <summary>
        /// Text of the last failed or cancelled save. A later successful save does not clear it.
        /// </summary>
        public static string BewaarFoutMelding = "";


    }
}
