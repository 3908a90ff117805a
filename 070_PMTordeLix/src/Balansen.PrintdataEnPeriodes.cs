/*
 * Builds the multi-year balance table used for printing, and fills the year, period and settings
 * controls of the Balansen window for the selected customer. PreSelectPrintData queries the 'R'
 * balance rows for one company, one period and five consecutive years, creates one dmBalansen row
 * per bridge code taken from htBridge, adds every amount into per-year columns, and copies the
 * rows with a non-zero SJ total into dtBalanceYears. cmbRelatie_SelectionChanged resets the window
 * and calls FillPeriodeCombos, which loads the existing years and periods, fills dtJaren and the
 * customer settings, fills htAccounts and calls FillHtBridge. htBridge is shared state:
 * FillHtBridge writes it and PreSelectPrintData reads it, so an empty htBridge leaves
 * dtBalanceYears null.
 */
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Connect;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Xml.Schema;

namespace PM_TordeLix
{
    /// <summary>
    /// Interaction logic for Balansen.xaml
    /// </summary>
    public partial class Balansen : Window, INotifyPropertyChanged
    {
        #region PreSelectPrintData
        /// <summary>
        /// Leaves its result in dtBalanceYears. The result is null when htBridge yields no rows;
        /// otherwise it is a typed table with one row per bridge code whose SJ totals are not all
        /// zero.
        /// </summary>
        private void PreSelectPrintData(selectiecriteria crit)
        {
            DataBase pDB = new DataBase(crit.database );
            StringBuilder builder = new StringBuilder();

           
            // Selects crit.Jaar and the four years before it, for exactly crit.Periode and RBE 'R'
            // only. AmountVal is Amount times CurrencyValue, for example 100 × 1.1 = 110. The
            // values are placed into the SQL text by string formatting. Because of DISTINCT, two
            // rows with identical values in every selected column come back as one row and are
            // counted once.
            builder.AppendFormat(
            @"SELECT DISTINCT dbo.bb_balance.JournalCode,
              dbo.bb_balance.Year,
              dbo.bb_balance.Amount,
              dbo.bb_balance.Amount * dbo.bb_balance.CurrencyValue AS AmountVal,
              dbo.bb_balance.Recat,
              dbo.bb_balance.Remark,
              dbo.bb_balance.Code,
              dbo.bb_balance.Priority
FROM dbo.bb_balance
WHERE dbo.bb_balance.CompanyID = {0}
AND   dbo.bb_balance.Year in ({1},{2},{3},{4},{5})
AND   dbo.bb_balance.Period = {6}
AND   dbo.bb_balance.RBE = 'R'
ORDER BY dbo.bb_balance.JournalCode,
         dbo.bb_balance.Priority",crit.Company, crit.Jaar, crit.Jaar - 1, crit.Jaar - 2, crit.Jaar - 3, crit.Jaar - 4, crit.Periode );
            

            DataTable dtBalans = new DataTable();
            pDB.GetData(builder.ToString(), dtBalans);

            // Cleared so that rows and totals from an earlier call do not carry over into this
            // run.
            dmBalansen.Clear();

            // The row key is the bridge code, which is the htBridge value, not the journal code.
            // Several journal codes mapping to the same bridge therefore share one row, and the
            // ContainsRow check writes the seed values for each bridge only once.
            foreach (string key in htBridge.Keys)
            {
                if ((key != null) && !dmBalansen.ContainsRow((htBridge[key])))
                {
                    // Each cell is written inside its own try block. If a lookup or an assignment
                    // throws, only that cell is skipped and the remaining cells of the row are
                    // still seeded.
                    string row = MC.Null2String(htBridge[key], "");
                    try
                    { dmBalansen[row, "Bridge"] = row; }
                    catch { }
                    try
                    { dmBalansen[row, "Parent"] = htBridgeParent[row]; }
                    catch { }
                    // Granny takes two parent lookups, the parent of the parent. OmsParent and
                    // OmsGranny below follow the same chain through the description table.
                    try
                    { dmBalansen[row, "Granny"] = htBridgeParent[htBridgeParent[row]]; }
                    catch { }
                    try
                    { dmBalansen[row, "OmsBridge"] = htBridgeDescr[row]; }
                    catch { }
                    try
                    { dmBalansen[row, "OmsParent"] = htBridgeDescr[htBridgeParent[row]]; }
                    catch { }
                    try
                    { dmBalansen[row, "OmsGranny"] = htBridgeDescr[htBridgeParent[htBridgeParent[row]]]; }
                    catch { }
                    try
                    { dmBalansen[row, "PLB"] = htPLB[row]; }
                    catch { }
                    // All 25 numeric columns start at 0, so that the additions in the next loop
                    // begin from zero and the zero test later sees every column.
                    try
                    { dmBalansen[row, "BJ1"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "BJ2"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "BJ3"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "BJ4"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "BJ5"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "JJ1"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "JJ2"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "JJ3"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "JJ4"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "JJ5"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "HJ1"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "HJ2"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "HJ3"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "HJ4"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "HJ5"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "FJ1"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "FJ2"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "FJ3"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "FJ4"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "FJ5"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "SJ1"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "SJ2"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "SJ3"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "SJ4"] = 0d; }
                    catch { }
                    try
                    { dmBalansen[row, "SJ5"] = 0d; }
                    catch { }
                }
            }
            // With no bridge rows there is nothing to print, so the caller receives null instead
            // of an empty table.
            if (dmBalansen.RowCount() == 0)
            {
                dtBalanceYears = null;
                return;
            }

            // Adds each query row into the dmBalansen row of its bridge code. Rows whose journal
            // code has no htBridge entry are skipped.
            foreach (DataRow row in dtBalans.Rows)
            {
                string JournalCode = MC.Null2String(row["JournalCode"], "");
                int Year = MC.Null2Int(row["Year"], 0);
                double Amount = MC.Null2Double(row["Amount"], 0);
                double AmountVal = MC.Null2Double(row["AmountVal"], 0);
                string Recat = MC.Null2String(row["Recat"], "");
                string Remark = MC.Null2String(row["Remark"], "");
                string Code = MC.Null2String(row["Code"], "");
                int Priority = MC.Null2Int(row["Priority"], -1);

                if (htBridge.ContainsKey(JournalCode))
                {
                    string bridgeRow = htBridge[JournalCode].ToString();
                    // jc turns the year offset into a column suffix: crit.Jaar gives 1, Jaar-1
                    // gives 2, and so on to Jaar-4, which gives 5. The query returns only these
                    // five years, so the default "1" stands for crit.Jaar itself.
                    string jc = "1";
                    if (Year == crit.Jaar - 1)
                    {
                        jc = "2";
                    }
                    if (Year == crit.Jaar - 2)
                    {
                        jc = "3";
                    }
                    if (Year == crit.Jaar - 3)
                    {
                        jc = "4";
                    }
                    if (Year == crit.Jaar - 4)
                    {
                        jc = "5";
                    }
                    try
                    {
                        // BJ accumulates Amount, and SJ accumulates AmountVal whatever the Recat
                        // value. Exactly one of HJ, FJ or JJ then also receives AmountVal, so each
                        // year SJ equals HJ + FJ + JJ. Example: Amount 100 at rate 1.1 with Recat
                        // "F" in year Jaar-1 adds 100 to BJ2, 110 to SJ2 and 110 to FJ2.
                        dmBalansen[bridgeRow, "BJ" + jc] = MC.Null2Double(dmBalansen[bridgeRow, "BJ" + jc], 0) + Amount;
                        dmBalansen[bridgeRow, "SJ" + jc] = MC.Null2Double(dmBalansen[bridgeRow, "SJ" + jc], 0) + AmountVal;
                        // Recat "Y" goes to HJ and "F" goes to FJ. Every other value, including an
                        // empty one, goes to JJ.
                        switch (Recat)
                        {
                            case "Y":
                                dmBalansen[bridgeRow, "HJ" + jc] = MC.Null2Double(dmBalansen[bridgeRow, "HJ" + jc], 0) + AmountVal;
                                break;
                            case "F":
                                dmBalansen[bridgeRow, "FJ" + jc] = MC.Null2Double(dmBalansen[bridgeRow, "FJ" + jc], 0) + AmountVal;
                                break;
                            default:
                                dmBalansen[bridgeRow, "JJ" + jc] = MC.Null2Double(dmBalansen[bridgeRow, "JJ" + jc], 0) + AmountVal;
                                break;
                        }
                    }
                    catch (IndexOutOfRangeException e)
                    {
                        // The error is shown to the user for this row only. The loop then
                        // continues with the next query row.
                        MessageBox.Show(e.Message);
                    }
                    catch (ArgumentNullException e)
                    {
                        MessageBox.Show(e.Message);
                    }
                    catch (Exception e)
                    {
                        MessageBox.Show(e.Message);
                    }
                }
            }
        
            // Second pass: walks the dmBalansen rows and copies them into the typed table that
            // becomes dtBalanceYears.
            BB_Library.NewDataSet.MeerJarenBalansDataTable dtBalans1 = new BB_Library.NewDataSet.MeerJarenBalansDataTable();
            // Called with true once before the loop and with false to step forward. The loop ends
            // when it returns null.
            object key1 = dmBalansen.NextRowKey(true);
            while (key1 != null)
            {
                string row1 = key1.ToString();
                try
                {
                    // A row is dropped only when all five SJ totals are 0. Non-zero BJ amounts
                    // alone do not keep the row.
                    if ((((MC.Null2Double(dmBalansen[row1, "SJ1"], 0) == 0) && (MC.Null2Double(dmBalansen[row1, "SJ2"], 0) == 0)) && (MC.Null2Double(dmBalansen[row1, "SJ3"], 0) == 0)) && (MC.Null2Double(dmBalansen[row1, "SJ4"], 0) == 0) && (MC.Null2Double(dmBalansen[row1, "SJ5"], 0) == 0))
                    {
                        key1 = dmBalansen.NextRowKey(false);
                        continue;
                    }
                }
                catch
                {
                    // A failure while reading the SJ cells ends the whole walk. Rows added before
                    // that point are kept and are still assigned to dtBalanceYears.
                    break;
                }
                BB_Library.NewDataSet.MeerJarenBalansRow drow = dtBalans1.NewMeerJarenBalansRow();
                try
                {
                    // Each field is copied inside its own try block, so a cell that fails to
                    // convert leaves only that field unset.
                    drow.Bridge = MC.Null2Int(dmBalansen[row1, "Bridge"], 0);
                }
                catch { }
                try
                {
                    drow.Parent = MC.Null2Int(dmBalansen[row1, "Parent"], 0);
                }
                catch { }
                try
                {
                    drow.Granny = MC.Null2Int(dmBalansen[row1, "Granny"], 0);
                }
                catch { }
                try
                {
                    drow.OmsBridge = MC.Null2String(dmBalansen[row1, "OmsBridge"], "");
                }
                catch { }
                try
                {
                    // Prefixes the parent number read just above. For example, Parent 12 with the
                    // description "Activa" gives "12 - Activa". OmsGranny below uses the same
                    // pattern.
                    drow.OmsParent = drow.Parent + " - " + MC.Null2String(dmBalansen[row1, "OmsParent"], "");
                }
                catch { }
                try
                {
                    drow.OmsGranny = drow.Granny + " - " + MC.Null2String(dmBalansen[row1, "OmsGranny"], "");
                }
                catch { }
                try
                {
                    drow.BJ1 = MC.Null2Double(dmBalansen[row1, "BJ1"], 0);
                }
                catch { }
                try
                {
                    drow.BJ2 = MC.Null2Double(dmBalansen[row1, "BJ2"], 0);
                }
                catch { }
                try
                {
                    drow.BJ3 = MC.Null2Double(dmBalansen[row1, "BJ3"], 0);
                }
                catch { }
                try
                {
                    drow.BJ4 = MC.Null2Double(dmBalansen[row1, "BJ4"], 0);
                }
                catch { }
                try
                {
                    drow.BJ5 = MC.Null2Double(dmBalansen[row1, "BJ5"], 0);
                }
                catch { }
                try
                {
                    drow.JJ1 = MC.Null2Double(dmBalansen[row1, "JJ1"], 0);
                }
                catch { }
                try
                {
                    drow.JJ2 = MC.Null2Double(dmBalansen[row1, "JJ2"], 0);
                }
                catch { }
                try
                {
                    drow.JJ3 = MC.Null2Double(dmBalansen[row1, "JJ3"], 0);
                }
                catch { }
                try
                {
                    drow.JJ4 = MC.Null2Double(dmBalansen[row1, "JJ4"], 0);
                }
                catch { }
                try
                {
                    drow.JJ5 = MC.Null2Double(dmBalansen[row1, "JJ5"], 0);
                }
                catch { }
                try
                {
                    drow.HJ1 = MC.Null2Double(dmBalansen[row1, "HJ1"], 0);
                }
                catch { }
                try
                {
                    drow.HJ2 = MC.Null2Double(dmBalansen[row1, "HJ2"], 0);
                }
                catch { }
                try
                {
                    drow.HJ3 = MC.Null2Double(dmBalansen[row1, "HJ3"], 0);
                }
                catch { }
                try
                {
                    drow.HJ4 = MC.Null2Double(dmBalansen[row1, "HJ4"], 0);
                }
                catch { }
                try
                {
                    drow.HJ5 = MC.Null2Double(dmBalansen[row1, "HJ5"], 0);
                }
                catch { }
                try
                {
                    drow.FJ1 = MC.Null2Double(dmBalansen[row1, "FJ1"], 0);
                }
                catch { }
                try
                {
                    drow.FJ2 = MC.Null2Double(dmBalansen[row1, "FJ2"], 0);
                }
                catch { }
                try
                {
                    drow.FJ3 = MC.Null2Double(dmBalansen[row1, "FJ3"], 0);
                }
                catch { }
                try
                {
                    drow.FJ4 = MC.Null2Double(dmBalansen[row1, "FJ4"], 0);
                }
                catch { }
                try
                {
                    drow.FJ5 = MC.Null2Double(dmBalansen[row1, "FJ5"], 0);
                }
                catch { }
                try
                {
                    drow.SJ1 = MC.Null2Double(dmBalansen[row1, "SJ1"], 0);
                }
                catch { }
                try
                {
                    drow.SJ2 = MC.Null2Double(dmBalansen[row1, "SJ2"], 0);
                }
                catch { }
                try
                {
                    drow.SJ3 = MC.Null2Double(dmBalansen[row1, "SJ3"], 0);
                }
                catch { }
                try
                {
                    drow.SJ4 = MC.Null2Double(dmBalansen[row1, "SJ4"], 0);
                }
                catch { }
                try
                {
                    drow.SJ5 = MC.Null2Double(dmBalansen[row1, "SJ5"], 0);
                }
                catch { }                
                try
                {
                    drow.PLB = MC.Null2String(dmBalansen[row1, "PLB"], "");
                }
                catch { }
                // The row is added to the table before the key moves on; advancing first would
                // skip the last row.
                dtBalans1.Rows.Add(drow);
                key1 = dmBalansen.NextRowKey(false);

            }
            dtBalanceYears = dtBalans1;
        }
        #endregion
        
        #region FillPeriodeCombos
        /// <summary>
        /// Reads drKlant and the selected tab, and does nothing when no customer is set. It sets up
        /// dtJaren, cmbJaar, BalansPerioden, the FDF and currency selections, the fiscal-year
        /// controls, htAccounts and htBridge, and then selects a year.
        /// </summary>
        private void FillPeriodeCombos()
        {
            bool bJaarAlbestaat = false;

            if (drKlant == null)
                return;
            // Picks the RBE filter: "R" by default, "B" when the budget tab is selected, "E" when
            // the estimated tab is selected. The estimated check runs last, so it wins if both
            // tabs report as selected.
            string rt = "R";
            if (tabBudget.IsSelected)
            {
                rt = "B";
            }
            if (tabEstimated.IsSelected)
            {
                rt = "E";
            }

            // Ordering by year and then period is required: the loop below adds a dtJaren row only
            // when the year differs from the previous row's year.
            string query = "SELECT distinct [Year] as Jaar, [Period] as Periode FROM bb_balance WHERE CompanyID = " +
                drKlant["RelatieID"].ToString() + " AND RBE = '" + rt + "' order by 1, 2";

            // Reset with the customer's period count before the Add calls below.
            BalansPerioden.ReInitialize(Convert.ToInt32(drKlant["AantalPerioden"]));
            DataTable periodes = new DataTable();
            DB.GetData(query, periodes);


            // set up of the balance_years
            cmbJaar.SelectionChanged -= new SelectionChangedEventHandler(cmbJaar_SelectionChanged);
            // The handler was detached just above, so changes to DataContext and SelectedValue
            // during the refill do not run cmbJaar_SelectionChanged. It is attached again before
            // the final selection, so that last change does fire it.
            cmbJaar.DataContext = null;
            dtJaren.Rows.Clear();
            int lastjaar = -1;

            // The columns are added only on the first fill. Later calls clear the rows but keep
            // the columns.
            if (dtJaren.Columns.Count != 2)
                dtJaren.Columns.AddRange(new DataColumn[2] { new DataColumn("Jaar", typeof(double)), new DataColumn("Bestaat", typeof(string)) });

            foreach (DataRow row in periodes.Rows)
            {
                // Direct casts: the Year and Period columns must come back as int, or the cast
                // throws.
                int jaar = (int)row["Jaar"];
                int periode = (int)row["Periode"];

                if (jaar != lastjaar)
                {
                    DataRow dr = dtJaren.NewRow();
                    dr["Jaar"] = jaar;
                    // "*" marks years that have balance data. Every year added later as padding
                    // gets "".
                    dr["Bestaat"] = "*";
                    dtJaren.Rows.Add(dr);
                }
                lastjaar = jaar;
                try
                {
                    // An ArgumentOutOfRangeException from Add is ignored without a message. Any
                    // other exception is shown in an error dialog. In both cases the loop goes on.
                    BalansPerioden.Add(jaar, periode);
                }
                catch (ArgumentOutOfRangeException) { }
                catch (Exception ex) { BRANODEX.CompositeControls.Show.Dialog.Error(ex.Message, this); }
            }

            // Jaren als rows in de datatable, waar je er uit kunt kiezen
            // eerst bepalen van laagste en hoogste jaar

            int maxjaar = 0;
            int minjaar = 0;

            if (dtJaren.Rows.Count > 0)
            {
                // The years were added in ascending order, so before any padding row 0 holds the
                // lowest year and the last row holds the highest.
                maxjaar = Convert.ToInt32(dtJaren.Rows[dtJaren.Rows.Count - 1]["Jaar"]);
                minjaar = Convert.ToInt32(dtJaren.Rows[0]["Jaar"]);
                
                bJaarAlbestaat = true;
                cmbJaar.SelectedValue = maxjaar;
            }
            else
            {
                // Without data the current year becomes both bounds and the only row, and it is
                // not marked.
                minjaar = maxjaar = DateTime.Today.Year;
                DataRow dr = dtJaren.NewRow();
                dr["Jaar"] = maxjaar;
                dr["Bestaat"] = "";
                dtJaren.Rows.Add(dr);
            }

            //jaren toevoegen na het recentste bestaande jaar tot en met 3 jaar na dit jaar
            for (int i = maxjaar + 1; i < DateTime.Today.Year + 4 ; i++)
            {
                // Example: if maxjaar is last year, this adds the current year and the three years
                // after it, four rows in all. If maxjaar is already more than three years ahead of
                // today, nothing is added.
                DataRow dr = dtJaren.NewRow();
                dr["Jaar"] = i;
                dr["Bestaat"] = "";
                dtJaren.Rows.Add(dr);
            }

            //jaren toevoegen tot 30 jaar voor het laagste bestaande jaar
            for (int i = minjaar - 1; i > minjaar - 30; i--)
            {
                // Adds 29 earlier years, minjaar-1 down to minjaar-29, because the loop stops
                // before reaching minjaar-30.
                DataRow dr = dtJaren.NewRow();
                dr["Jaar"] = i;
                dr["Bestaat"] = "";
                dtJaren.Rows.Add(dr);
            }

            //ontbrekende jaren tussen laagste en hoogste bestaande jaar toevoegen
            for (int i = minjaar; i < maxjaar; i++)
            {
                // The Select check is needed because the years that have data are already in the
                // table. Only the gaps get new, unmarked rows.
                DataRow[] exists = dtJaren.Select(String.Format("Jaar = {0}", i));
                if (exists == null || exists.Length == 0)
                {
                    DataRow dr = dtJaren.NewRow();
                    dr["Jaar"] = i;
                    dr["Bestaat"] = "";
                    dtJaren.Rows.Add(dr);
                }
            }


            // Rows were appended out of order, so the descending sort of the default view provides
            // the display order. SelectedIndex -1 clears the selection until the final selection
            // further down.
            dtJaren.DefaultView.Sort = "Jaar desc";
            cmbJaar.DataContext = dtJaren;
            cmbJaar.SelectedValuePath = "Jaar";
            cmbJaar.SelectedIndex = -1;


            // True only when XmlAuditFile is not DBNull and its integer value is above 0.
            bool isXml = drKlant["XmlAuditFile"] != DBNull.Value && Convert.ToInt32(drKlant["XmlAuditFile"]) > 0;

            if (isXml)
            {
                // -1 is the value used for the XML audit file. The same -1 is used by the FDF
                // label in cmbRelatie_SelectionChanged and by the _formats filter at the end of
                // this method.
                cmbFDF.SelectedValue = -1;
            }
            else
            {
                try
                {
                    // If this assignment throws, the combo falls back to having no selection.
                    cmbFDF.SelectedValue = drKlant["FDFID"];
                }
                catch
                {
                    cmbFDF.SelectedIndex = -1;
                }
            }

            // An empty Valuta selects the first item; a DBNull value also lands here, because its
            // ToString() is empty. "€" maps to "EUR", and any other text is used as the selected
            // value directly.
            if (drKlant["Valuta"].ToString() == "")
            {
                cmbValuta.SelectedIndex = 0;
            }
            else if (MC.Null2String(drKlant["Valuta"], "EUR") == "€")
            {
               cmbValuta.SelectedValue = "EUR";
                
            }
            else
            {
                cmbValuta.SelectedValue = drKlant["Valuta"].ToString();
            }

            int periodsPY = MC.Null2Int(drKlant["AantalPerioden"], 12);
            int startFY = MC.Null2Int(drKlant["BoekhoudPeriode"], 12);

            cmbBeginBoekjaar.Items.Clear();

            // Creates one item per period, 1 to periodsPY, capped at 52, and selects the item
            // equal to startFY. Example: 13 periods with startFY 4 gives items 1 to 13 with 4
            // selected.
            for (int i = 1; i <= periodsPY; i++)
            {
                if (i <= 52)
                {
                    ComboBoxItem cbi = new ComboBoxItem();
                    cbi.Content = i;

                    cmbBeginBoekjaar.Items.Add(cbi);
                    if (i == startFY)
                        cbi.IsSelected = true;
                }
            }

            int aantalPerioden = MC.Null2Int(drKlant["AantalPerioden"], 12);
            // 12 checks rb12 and 13 checks rb13. Any other count checks rbWeekly.
            if (aantalPerioden == 12)
            {
                rb12.IsChecked = true;
                rb13.IsChecked = false;
                rbWeekly.IsChecked = false;
            }
            else
            {
                if(aantalPerioden == 13)
                {
                    rb12.IsChecked = false;
                    rb13.IsChecked = true;
                    rbWeekly.IsChecked = false;
                }
                else
                {
                    rb12.IsChecked = false;
                    rb13.IsChecked = false;
                    rbWeekly.IsChecked = true;
                }
            }

            int verslagCyclus = MC.Null2Int(drKlant["VerslagCyclus"], 1);
            // VerslagCyclus 1 checks rbPerJaar and 4 checks rbPerKwartaal. Any other value checks
            // rbPerPeriode.
            switch (verslagCyclus)
            {
                case 1:
                    rbPerPeriode.IsChecked = false;
                    rbPerKwartaal.IsChecked = false;
                    rbPerJaar.IsChecked = true;
                    break;
                case 4:
                    rbPerPeriode.IsChecked = false;
                    rbPerKwartaal.IsChecked = true;
                    rbPerJaar.IsChecked = false;
                    break;
                default:
                    rbPerPeriode.IsChecked = true;
                    rbPerKwartaal.IsChecked = false;
                    rbPerJaar.IsChecked = false;
                    break;
            }

            //nu al dtAccounts vullen.
            string getAccnt = @"SELECT DISTINCT JournalCode, Description 
                                FROM bb_AccountScheme 
                                WHERE LanguageID = '{0}' 
                                AND CompanyID = {1}";

            // The query is filled with the language from ConfigService, read with _taalSetter and
            // "NL", and with the customer's RelatieID.
            getAccnt = String.Format(getAccnt, ConfigService.Current.GetVariable<string>(_taalSetter, "NL"), drKlant["RelatieID"].ToString());

            // Both are cleared before the reload. If a JournalCode appears more than once,
            // htAccounts keeps the first description and drops the later ones.
            dtAccounts.Clear();
            htAccounts.Clear();

            DB.GetData(getAccnt, dtAccounts);
            foreach (DataRow accnt in dtAccounts.Rows)
            {
                if (!htAccounts.ContainsKey(MC.Null2String(accnt["JournalCode"], "")))
                {
                    htAccounts.Add(MC.Null2String(accnt["JournalCode"], ""), MC.Null2String(accnt["Description"], ""));
                }
            }

            // Refreshes htBridge for this customer, which PreSelectPrintData reads later.
            // FillHtBridge leaves htBridge as it is while bgwBalansen is set.
            FillHtBridge(drKlant["RelatieID"].ToString());

            cmbJaar.SelectionChanged += new SelectionChangedEventHandler(cmbJaar_SelectionChanged);

            // A stored globalJaar inside the known range is restored together with its period and
            // then reset to -1, so it applies only once. Otherwise the newest year with data is
            // selected; without data, maxjaar - 1 is selected, which is the year before the
            // current year and was added by the padding loop.
            if (globalJaar != -1 && globalJaar >= minjaar && globalJaar <= maxjaar)
            {
                    BalansPerioden.Find(globalJaar, globalPeriode);
                    cmbJaar.SelectedValue = globalJaar;
                    globalJaar = -1;
            }
            else
            {
                if (bJaarAlbestaat)
                    cmbJaar.SelectedValue = maxjaar;
                else
                    cmbJaar.SelectedValue = maxjaar - 1;
            }

            fdfUitleg = "";
            // drKlant["FDFID"].ToString() yields "" for DBNull, so a customer without an FDF and
            // without XML gets no explanation text.
            if (!String.IsNullOrWhiteSpace(MC.Null2String(drKlant["FDFID"].ToString(), "")) || isXml)
            {
                string fdfId = isXml ? "-1" : drKlant["FDFID"].ToString();
                // fdfUitleg holds the text of the last matching _formats row. It stays empty when
                // no row matches.
                foreach (DataRow row in _formats.Select("FDFID=" + fdfId))
                {
                    fdfUitleg = String.Format("Uitleg bij FDF {0}:\r\n\r\n{1}", row["FDFName"], row["Remark"]);
                }
            }
        }
        #endregion

        #region FillHtBridge

        /// <summary>
        /// Maps each JournalCode in bb_bridge for the given company to its BridgeCode in htBridge.
        /// The first BridgeCode seen for a JournalCode is kept and later ones are dropped.
        /// </summary>
        private void FillHtBridge(string relatieId, bool force = false)
        {
            string getBrdgCdsDoc = 
                @"SELECT JournalCode, BridgeCode 
                FROM bb_bridge 
                WHERE CompanyID = " + relatieId;

           

            //indien er iets aan de hand is tijdens een rapport maken, dan direct terug komen.
            if (bgwBalansen != null)
            {
                // Returns before clearing, so while bgwBalansen is set htBridge keeps its previous
                // contents.
                return;
            }

            htBridge.Clear();
            DB.GetData(getBrdgCdsDoc, dtBridge);
            

            foreach (DataRow bridge in dtBridge.Rows)
            { 
                if (!htBridge.ContainsKey(MC.Null2String(bridge["JournalCode"],"")))
                {
                    htBridge.Add(MC.Null2String(bridge["JournalCode"],""), MC.Null2String(bridge["BridgeCode"],""));
                }
            }
        }
        #endregion

        #region cmbRelatie_SelectionChanged
        /// <summary>
        /// Resets the labels, balance data and blocked state, then loads header, FDF label and
        /// fiscal-year text for selRow and calls FillPeriodeCombos. The wait cursor set here is
        /// reset at the end of the method.
        /// </summary>
        private void cmbRelatie_SelectionChanged(Object sender, SelectionChangedEventArgs e)
        {
            imgBlocked.Visibility = Visibility.Hidden;
            bPeriodeGeblokkeerdReal = false;
            BalanceList = null;
            dtBalance.Clear();
            header.SubTitle = "";
            lblJaarPeriode.Content = null;
            if (RealSaldo != null)
            {
                RealSaldo.Content = "";
                RealResult.Content = "";
            }
            fdfUitleg = "";
            btnAccountScheme.IsEnabled = false;
            MC.SetCursor(this, Miscelaneous.cursors.Wait);
            HuidigeFDF.Content = "Huidige FDF: ";
            BoekPeriode.Content = "";

            // Without a selected row only the year and period combos are unbound. drKlant keeps
            // its previous value and btnAccountScheme stays disabled.
            if (selRow == null)
            {
                cmbJaar.DataContext = null;
                cmbPeriode.DataContext = null;
            }
            else
            {
                drKlant = selRow;

                if (selRow == null)
                {
                    cmbJaar.DataContext = null;
                    cmbPeriode.DataContext = null;
                }
                else
                {
                    header.SubTitle = selRow["BedrijfsNaam"].ToString() + " - " + selRow["Klantnr"].ToString();
                    BBBedrijfsnaam = header.SubTitle.ToString();
                    // -1 shows the XML audit-file text, and a positive id shows the fdfName from
                    // bb_fdf. Zero and other negative ids are treated as connector values and show
                    // the description of that enum value.
                    int fdfId = MC.Null2Int(selRow["FDFID"], -1);
                    if (fdfId == -1)
                    {
                        HuidigeFDF.Content += "XML Auditfile Financieel";
                    }
                    else if(fdfId > 0)
                    {
                        HuidigeFDF.Content += MC.Null2String(DB.GetValue("fdfName", "bb_fdf", "fdfid = " + fdfId.ToString()));
                    }
                    else
                    {

                        PmConnectors pc = PmConnectHelperService.getPmConnectorByInt(fdfId);
                        HuidigeFDF.Content += PmConnectHelperService.splitEnumDescription(pc.ToString());
                    }

                    string[] maanden = {"Januari","Februari","Maart","April","Mei","Juni","Juli","Augustus","September","Oktober","November","December"};
                    int startFY = MC.Null2Int(selRow["BoekhoudPeriode"], 1);
                    int aantalPerioden = MC.Null2Int(selRow["AantalPerioden"], 12);

                    // The text appears only when the fiscal year does not start at period 1. For
                    // 12 periods, startFY 4 gives maanden[3], "April". For other counts the week
                    // is (startFY-1)*4+1, so startFY 4 gives week 13.
                    if (startFY > 1)
                    {
                        if (aantalPerioden == 12)
                        {
                            BoekPeriode.Content = "Boekjaar start op 1 " + maanden[startFY - 1].ToString();
                        }
                        else {
                            BoekPeriode.Content = "Boekjaar start in week " + ((startFY-1)*4 + 1).ToString();
                        }
                    }
                                                            
                    // Must run after drKlant is set above, because FillPeriodeCombos reads all of
                    // its settings from drKlant.
                    FillPeriodeCombos();
                }
                btnAccountScheme.IsEnabled = true;
            }
            MC.ResetCursor(this);
            
           
        }
        #endregion
    }
}
