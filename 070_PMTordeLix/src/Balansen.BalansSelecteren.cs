/*
 * Handles the year and period pickers of the balance window and loads the balance data that
 * matches them. Picking a year rebuilds the period list from stored periods plus placeholder
 * periods chosen by the reporting cycle, and refills the leadsheet lookups htLeadsheet and
 * htSjabloon. Picking a period refreshes the print data and then calls SelecteerBalans.
 * SelecteerBalans hands off to the budget or comparison list when their tab is selected. Otherwise
 * it folds each journal code's priority rows into one priority 0 parent row and publishes the
 * result as BalanceList. The balance load reads htLeadsheet, so it depends on the year handler
 * having run for the same company and year.
 */
using System;
using System.Windows.Controls;
using System.Linq;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using BRANODEX.Connect;
using BRANODEX.Configuration;
using System.Windows;
using static BB_Library.NewDataSet;
using Microsoft.Win32;
using System.Text;
using System.Data;
using BRANODEX.Controls;
using BRANODEX.Services;
using System.Security.Policy;

namespace PM_TordeLix
{
    /// <summary>
    /// Interaction logic for Balansen.xaml
    /// </summary>
    /// 
    public partial class Balansen : Window, INotifyPropertyChanged
    {
        #region ComboBoxEvents

        /// <summary>
        /// Every year change first clears the blocked icon, the period table and the result labels.
        /// A previous year's periods or totals therefore never survive into the new selection, even
        /// when the method returns early below.
        /// </summary>
        private void cmbJaar_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            imgBlocked.Visibility = System.Windows.Visibility.Collapsed;
            bPeriodeGeblokkeerdReal = false;

            cmbPeriode.DataContext = null;
            dtPerioden.Rows.Clear();

            // RealSaldo can be null when this handler fires, so both result labels are cleared
            // only under this guard.
            if (RealSaldo != null)
            {
                RealSaldo.Content = "";
                RealResult.Content = "";
            }

            DataRow drGeselecteerd = MC.GetSelectedDataRowFromCombo(cmbJaar);

            // Without a company row in selRow no query can be built, so the year selection and
            // both combo bindings are cleared. A missing year row only resets the year index and
            // unbinds the period combo.
            if (selRow == null)
            {
                cmbJaar.SelectedIndex = -1;
                cmbJaar.DataContext = null;
                cmbPeriode.DataContext = null;
                return;
            }
            if (drGeselecteerd == null)
            {
                cmbJaar.SelectedIndex = -1;
                cmbPeriode.DataContext = null;
                return;
            }
            else
            {
                //Haal de perioden op van de geselecteerde balans, gesorteerd heen
                string sql = "SELECT distinct [Period] as Periode, '*'  as Bestaat " +
                             "FROM bb_balance " +
                             "WHERE CompanyID = " + selRow["RelatieID"].ToString() +
                             " and [Year] = " + drGeselecteerd["Jaar"].ToString() + " order by [Period] Desc";
                // Stored periods come back with Bestaat set to '*' and sorted highest first. Row 0
                // is therefore the latest period that actually has balance data.
                DB.GetData(sql, dtPerioden);
                lblJaarPeriode.Content = drGeselecteerd["Jaar"].ToString();

                // The year falls back to 0 when the row value does not convert. A failed TryParse
                // leaves iPeriods and VerslagCyclus at 0.
                int jaar = MC.Null2Int(drGeselecteerd["Jaar"].ToString(), 0);
                int iPeriods;
                int.TryParse(selRow["AantalPerioden"].ToString(), out iPeriods);
                int VerslagCyclus = 0;
                int.TryParse(selRow["VerslagCyclus"].ToString(), out VerslagCyclus);

                // The value 53 marks weekly periods, so the real count comes from MC.GetWeekOfYear
                // on 31 December. While that value is 1 the date steps back one day at a time.
                // Reaching 27 December forces 52, which ends the loop.
                if (iPeriods == 53)
                {
                    DateTime trefDatum = new DateTime(jaar, 12, 31);
                    iPeriods = MC.GetWeekOfYear(trefDatum);
                    while (iPeriods == 1)
                    {
                        trefDatum = trefDatum.AddDays(-1);
                        if (trefDatum.Day == 27)
                        {
                            iPeriods = 52;
                            break;
                        }
                        iPeriods = MC.GetWeekOfYear(trefDatum);
                    }
                }

                // The preselected period is the latest stored one. When nothing is stored it is
                // the last period of the year instead.
                int iHuidigePeriode = iPeriods;
                if (dtPerioden.Rows.Count > 0)
                {
                    iHuidigePeriode = Convert.ToInt32(dtPerioden.Rows[0]["Periode"]);
                }

                // A zero count falls back to 12. This runs after iHuidigePeriode was taken, so an
                // empty year with a zero count still preselects 0.
                if (iPeriods == 0)
                    iPeriods = 12;

                //Vul alle maanden die nog niet in de perioden lijst staan met *
                for (int i = 1; i <= iPeriods; i++)
                {
                    // Only periods missing from the stored list are considered. Each one gets a
                    // placeholder row with an empty Bestaat, but only when the reporting cycle
                    // allows that period.
                    if (dtPerioden.Select("Periode = " + i.ToString()).Length == 0)
                    {   
                        bool bValid = false;

                        // Cycle 1 allows only the final period of the year.
                        if (VerslagCyclus == 1 && i == iPeriods)
                        {
                            bValid = true;
                        }
                        else if (VerslagCyclus == 4)
                        {
                            // Cycle 4 allows quarter ends. With 52 or 53 weeks these are weeks 13,
                            // 26 and 39 plus the last week. Example: iPeriods 12 with stored
                            // periods {1, 2} adds 3, 6, 9 and 12.
                            if (iPeriods >= 52)
                            {
                                switch (i)
                                {
                                    case 13:
                                    case 26:
                                    case 39:
                                        bValid = true;
                                        break;
                                    default:
                                        if (i == iPeriods)
                                        {
                                            bValid = true;
                                        }
                                        break;
                                }

                            }
                            else
                            {
                                switch (i)
                                {
                                    case 3:
                                    case 6:
                                    case 9:
                                        bValid = true;
                                        break;
                                    default:
                                        if (i == iPeriods)
                                        {
                                            bValid = true;
                                        }
                                        break;
                                }
                            }
                        }
                        else if (VerslagCyclus == iPeriods || VerslagCyclus == iPeriods+1)
                        {                           
                            bValid = true;
                        }
                        if (bValid)
                        {
                            DataRow drPeriode = dtPerioden.NewRow();
                            drPeriode["Periode"] = i;
                            drPeriode["Bestaat"] = "";
                            dtPerioden.Rows.Add(drPeriode);
                        }
                    }
                    
                }

                //Haal alle leadsheetcodes op voor de bepaalde subcodes uit tasblad entry - bridge scheme. Als ze ook voorkomen in het geselecteerde dossier
                //Dit heeft te maken met de 'Haal op uit tasblad' functionaliteit
                dtLeadsheet.Clear();
            
                // Links the leadsheet rubrics of this company's dossier for the chosen year to
                // bridge subcodes through the shared template and leadsheet code. The result feeds
                // the leadsheet column of the balance rows.
                StringBuilder sbLeadsheet = new StringBuilder();

                sbLeadsheet.AppendFormat("SELECT distinct bb.SubCode as BridgeCode, r.subRubriekID as LeadsheetCode, " +
                                         "MAX( r.SubRubriekOmschrijving) as Omschrijving, r.RubriekSjabloon as Sjabloon " +
                                         "FROM tblGeleideAccContrRubrieken r, tblGeleideAccControle c, bb_leadsheetsubcodes bb " +
                                           "WHERE c.RelatieID = {0} AND Jaar = {1} AND c.ID = r.ID " +
                                           "AND bb.RubriekSjabloon = r.RubriekSjabloon AND bb.LeadsheetCode= r.subRubriekID " +
                                           "GROUP BY bb.SubCode, r.subRubriekID, r.RubriekSjabloon " +
                                           "ORDER BY r.RubriekSjabloon, r.subRubriekID", selRow["RelatieID"], drGeselecteerd["Jaar"]);

                DB.GetData(sbLeadsheet.ToString(), dtLeadsheet);

                htLeadsheet.Clear();
                htSjabloon.Clear();

                // Duplicate keys are skipped, so the first row in the query order wins. For a
                // bridge code that appears under two templates, the mapping from the template that
                // sorts first is kept.
                foreach (DataRow dr in dtLeadsheet.Rows)
                {
                    if (!htLeadsheet.ContainsKey(dr["BridgeCode"].ToString()))
                        htLeadsheet.Add(dr["BridgeCode"].ToString(), dr["LeadsheetCode"].ToString());

                    if (!htSjabloon.ContainsKey(dr["LeadsheetCode"].ToString()))
                        htSjabloon.Add(dr["LeadsheetCode"].ToString(), dr["Sjabloon"].ToString());
                }

                // The descending sort puts the newest period at the top of the combo.
                // SelectedValuePath lets the combo be set by period number.
                dtPerioden.DefaultView.Sort = "Periode desc";
                cmbPeriode.DataContext = dtPerioden;
                cmbPeriode.SelectedValuePath = "Periode";

                // Both branches select iHuidigePeriode. When that changes the selection,
                // cmbPeriode_SelectionChanged runs and loads the balance for it.
                if (globalPeriode != -1)
                {
                    cmbPeriode.SelectedValue = iHuidigePeriode;
                }
                else
                {
                    cmbPeriode.SelectedValue = iHuidigePeriode;
                }

            }
        }

        /// <summary>
        /// Drops the bound list and the blocked state before anything else. A period change that
        /// ends early then shows no data from the previous period.
        /// </summary>
        private void cmbPeriode_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {         
            BalanceList = null;

            imgBlocked.Visibility = System.Windows.Visibility.Collapsed;
            bPeriodeGeblokkeerdReal = false;

            if (RealSaldo != null)
            {
                RealSaldo.Content = "";
                RealResult.Content = "";
            }
            DataRow drGeselecteerd = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
            // Company, year and period must all be present before the print data is refreshed and
            // then the balance is selected.
            if (selRow == null || drGeselecteerd == null || drPeriode == null) return;

            RefreshPrintDataTable();
            SelecteerBalans();
        }
        #endregion

        #region BalansSelecteren

        /// <summary>
        /// A running balance worker is asked to cancel and its reference is dropped, so a new run
        /// can start. dtBalanceYears is emptied and reused, or created on first use.
        /// </summary>
        private void RefreshPrintDataTable()
        {
            if (bgwBalansen != null)
            {
                bgwBalansen.CancelAsync();
                bgwBalansen = null;
            }

            if (dtBalanceYears != null)
            {
                dtBalanceYears.Clear();
            }
            else
            {
                dtBalanceYears = new MeerJarenBalansDataTable();
            }
            DataRow drSelectedCompany = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drSelectedPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
            // Print criteria are only built when company, year and period are all selected.
            if (selRow == null || drSelectedCompany == null || drSelectedPeriode == null) return;

            selectiecriteria frmCriteria = new selectiecriteria();
            frmCriteria.Taal = drSettings["LanguageID"].ToString();
            frmCriteria.Company = (int)selRow["RelatieID"];
            // Jaar is stored as a double in the row. It is unboxed as double first, because a
            // direct cast to int on a boxed double throws InvalidCastException.
            frmCriteria.Jaar = (int)(double)drSelectedCompany["Jaar"];
            frmCriteria.Periode = (int)drSelectedPeriode["Periode"];
            frmCriteria.database = DB.ToString();

            //Select print datatable data
            PreSelectPrintData(frmCriteria);
        }

        /// <summary>
        /// Get compare list
        /// </summary>
        /// <param name="RelatieId"></param>
        /// <param name="Jaar"></param>
        /// <param name="Periode"></param>
        private void SelecteerCompareList(int RelatieId, int Jaar, int Periode)
        {
            // Per journal code, the two subqueries sum Amount times CurrencyValue for real (R) and
            // budget (B) rows of this company, year and period. A code with only one kind gets
            // NULL for the other.
            ConfigService.Current.GetVariable<string>(_taalSetter, "NL");

            //Sql Statement alle balanscodes 
            var sql = string.Format(
                                    @"SELECT	a.JournalCode as JournalCode, 
											(SELECT SUM( Amount * CurrencyValue ) 
											 FROM   bb_balance
											 WHERE  CompanyID = {0}
											 AND	JournalCode = a.JournalCode
											 AND	[Year]		= {1}
											 AND	Period		= {2}
											 AND	RBE			= 'R' ) as AmountReal, 
											(SELECT SUM( Amount * CurrencyValue ) 
											 FROM   bb_balance
											 WHERE  CompanyID = {0}
											 AND	JournalCode = a.JournalCode
											 AND	[Year]		= {1}
											 AND	Period		= {2}
											 AND	RBE			= 'B' ) as AmountBudget
									FROM	bb_balance a
									WHERE	a.CompanyID		= {0}
									AND		a.[Year]		= {1}
									AND		a.Period		= {2}
									AND		a.RBE			in ( 'R', 'B' )
									GROUP BY a.JournalCode", RelatieId, Jaar, Periode);

            DataTable dtBalance = new DataTable();
            DB.GetData(sql, dtBalance);

            // The NULL sums from codes that lack real or budget rows become 0 here.
            CompareList = (from row in dtBalance.AsEnumerable()
                           select new CompareData
                           {
                               JournalCode = row.Field<string>("JournalCode"),
                               AmountReal = row.Field<double?>("AmountReal") ?? 0,
                               AmountBudget = row.Field<double?>("AmountBudget") ?? 0
                           }).ToList();

            // Every journal code needs an entry in htAccounts, because it is read without a
            // ContainsKey check. The bridge data is only looked up when htBridge knows the code.
            foreach (CompareData item in CompareList)
            {
                item.AccountDescription = htAccounts[item.JournalCode].ToString();
                item.Description = htAccounts[item.JournalCode].ToString();
                if (htBridge.ContainsKey(item.JournalCode))
                {
                    item.BridgeCode = htBridge[ item.JournalCode ].ToString();
                    item.BridgeDescription = htBridgeDescr[item.BridgeCode].ToString();
                    // A PLB of "P" is shown as "R" and any other value as "B", the same mapping
                    // the real balance uses.
                    item.PLB = htPLB[item.BridgeCode].ToString() == "P" ? "R" : "B";
                }
                // The difference is measured against the real amount. Example: real 200 and budget
                // 150 give a difference of 50 and 25 percent.
                item.Difference = item.AmountReal - item.AmountBudget;
                item.Percentage = item.Difference / item.AmountReal * 100;
                // When the real amount rounds to 0.00, the percentage is replaced by null, so the
                // division result is never shown.
                if (System.Math.Round(item.AmountReal,2) == 0) item.Percentage = null;
            }

            // Listeners are told about the new list first. Saldo and profit totals are then
            // recalculated from it.
            OnPropertyChanged("CompareList");
            CalcSaldo();
            CalcProfit();
        }

        /// <summary>
        /// Get budget list
        /// </summary>
        /// <param name="RelatieId"></param>
        /// <param name="Jaar"></param>
        /// <param name="Periode"></param>
        private void SelecteerBudgetList(int RelatieId, int Jaar, int Periode)
        {
            // Budget rows (RBE B) are joined to the account scheme in the configured language,
            // with "NL" as the default. Saldo is the amount converted with CurrencyValue.
            string taal = ConfigService.Current.GetVariable<string>(_taalSetter, "NL"); //Default "NL";
            StringBuilder sbBalance = new StringBuilder();

            sbBalance.AppendFormat(
                    @"	SELECT	bb_accountscheme.JournalCode, bb_accountscheme.Description, bb_balance.Amount, 
										bb_balance.Remark, bb_balance.Visited, dbo.bb_balance.Amount * dbo.bb_balance.CurrencyValue AS Saldo
								FROM    bb_accountscheme INNER JOIN	bb_balance 
										ON bb_accountscheme.CompanyID = bb_balance.CompanyID AND bb_accountscheme.JournalCode = bb_balance.JournalCode
								WHERE	(bb_balance.RBE = N'B') 
								AND		(bb_accountscheme.LanguageID = N'{0}') 
								AND		(bb_balance.Year = {1}) 
								AND		(bb_balance.Period = {2}) 
								AND		(bb_accountscheme.CompanyID = {3})", taal, Jaar, Periode, RelatieId);

            DataTable dtBudgetBalance = new DataTable();
            DB.GetData(sbBalance.ToString(), dtBudgetBalance);

            BudgetList = (from row in dtBudgetBalance.AsEnumerable()
                          select new BudgetData
                          {
                              // Anything other than "N", including a null Visited, counts as
                              // visited.
                              Visited = row.Field<string>("Visited") != "N",
                              JournalCode = row.Field<string>("JournalCode"),
                              Description = row.Field<string>("Description"),
                              AccDescription = row.Field<string>("Description"),
                              Amount = row.Field<double?>("Amount"),
                              Remark = row.Field<string>("Remark"),
                              Saldo = row.Field<double?>("Saldo"),
                              update = UpdateVisitedBudget
                          }).ToList();

            foreach (BudgetData item in BudgetList)
            {


                // Bridge data is only filled for journal codes known to htBridge with a non-blank
                // bridge code.
                if (htBridge.ContainsKey(item.JournalCode))
                {
                    item.BridgeCode = htBridge[ item.JournalCode ].ToString();
                    if (!string.IsNullOrWhiteSpace(item.BridgeCode))
                    {
                        // An unknown bridge code shows an error text as its description instead of
                        // failing the lookup.
                        if (htBridgeDescr.ContainsKey(item.BridgeCode))
                        {
                            item.BCDescription = htBridgeDescr[item.BridgeCode].ToString();
                        }
                        else
                        {
                            item.BCDescription = "FOUT : Onbekende subcode";
                        }

                        // A bridge code missing from htPLB is marked "X". Otherwise "P" becomes
                        // "R" and anything else "B".
                        if (htPLB.ContainsKey(item.BridgeCode))
                        {
                            item.PLB = htPLB[item.BridgeCode].ToString() == "P" ? "R" : "B";
                        }
                        else
                        {
                            item.PLB = "X";
                        }
                    }

                }
            }

            OnPropertyChanged("BudgetList");
            CalcSaldo();
            CalcProfit();
        }

        /// <summary>
        /// Selecteert de balansposten die horen bij het geselecteerde jaar en periode en vult de Datatable.
        /// </summary>  
        private void SelecteerBalans()
        {
            SetLastUpdate();

            // The current journal code is remembered before the list is cleared, so the same line
            // can be selected again after the reload.
            string selectedJournalCode = BalanceItem != null ? BalanceItem.JournalCode : null;
            ////resetten collectieview en databinding
            BalanceList = null;

            // The ageing panel stays hidden unless outstanding amounts are found at the end of
            // this method.
            Ouderdom.Visibility = System.Windows.Visibility.Hidden;
            DataRow drGeselecteerd = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
            if (selRow == null || drGeselecteerd == null || drPeriode == null) return;

            string taalId = drSettings["LanguageID"].ToString();		// lees de juiste taal uit voor de omschrijving 
            int relatieId = (int)selRow["RelatieID"];
            int jaar = (int)(double)drGeselecteerd["Jaar"];
            int periode = (int)drPeriode["Periode"];
            StringBuilder sbBalance = new StringBuilder();
            StringBuilder sbTransactions = new StringBuilder();
            string RBE = "R";
            DataTable dt = dtBalance;

            // The budget and comparison tabs each load their own list and return early. The real
            // query, the blocked check and the ageing panel are then skipped.
            if (tabBudget.IsSelected)
            {
                SelecteerBudgetList(relatieId, jaar, periode);
                return;
            }
            if (tabEstimated.IsSelected)
            {
                SelecteerCompareList(relatieId, jaar, periode);
                return;
            }

            // Real balance rows (RBE R) with their account description, bridge code and bridge
            // scheme data. The right outer joins keep accounts that have no bridge entry.
            // Journaal, Herrub, Fiscaal and Saldo start at 0 and LeadsheetCode starts empty,
            // because the loop below fills them. The stored visited flag comes back as tmpVisited.
            sbBalance.AppendFormat("SELECT CAST( 1 as bit) as Visited, dbo.bb_balance.Visited as tmpVisited, dbo.bb_balance.JournalCode, dbo.bb_accountscheme.Description, dbo.bb_balance.Amount, dbo.bb_balance.Amount * dbo.bb_balance.CurrencyValue AS AmountVal, \r\n\r\n " 
                                 + "                       dbo.bb_balance.Remark as Remark, dbo.bb_balance.Recat, '' AS LeadsheetCode, CAST(0 AS float) AS Journaal, CAST(0 AS float) AS Herrub, CAST(0 AS float) AS Fiscaal, \r\n\r\n "
                                 + "                       dbo.bb_balance.Code, dbo.bb_balance.Priority, CAST(0 AS float) AS Saldo, dbo.bb_bridge.BridgeCode, dbo.bb_bridgescheme.Description AS BCDescription, bb_bridgescheme.PLB as PLB, bb_balance.RBE as RBE, bb_balance.TimeStamp as TimeStamp " 
                                 + "FROM         dbo.bb_bridgescheme RIGHT OUTER JOIN \r\n " 
                                 + "                       dbo.bb_bridge ON dbo.bb_bridgescheme.BridgeCode = dbo.bb_bridge.BridgeCode AND dbo.bb_bridgescheme.LanguageID = '{0}' RIGHT OUTER JOIN \r\n " 
                                 + "                       dbo.bb_accountscheme INNER JOIN \r\n " 
                                 + "                       dbo.bb_balance ON dbo.bb_accountscheme.CompanyID = dbo.bb_balance.CompanyID AND dbo.bb_accountscheme.JournalCode = dbo.bb_balance.JournalCode ON \r\n " 
                                 + "                       dbo.bb_bridge.CompanyID = dbo.bb_accountscheme.CompanyID AND dbo.bb_bridge.JournalCode = dbo.bb_accountscheme.JournalCode " 
                                 + "WHERE     (dbo.bb_accountscheme.LanguageID = '{0}') AND (dbo.bb_balance.CompanyID = {1}) AND (dbo.bb_balance.Year = {2}) AND (dbo.bb_balance.Period = {3}) AND \r\n\r\n " 
                                 + "                       (dbo.bb_balance.RBE = '{4}') ORDER BY dbo.bb_balance.JournalCode, dbo.bb_balance.Priority", taalId, relatieId, jaar, periode, RBE);

            // The real period counts as blocked unless bb_period_blocked reads "N". A missing row
            // also gives "N" through the default, so "Y" is the value that keeps it blocked.
            bPeriodeGeblokkeerdReal = true;
            if (DB.GetValue("Blocked", "bb_period_blocked", string.Format(
                                    "CompanyID = {0} AND Year = {1} AND Period = {2} AND RBE = 'R'",
                                            relatieId, jaar, periode), "N").ToString() == "N")
                bPeriodeGeblokkeerdReal = false;

            bool bPeriodeGeblokkeerdBud = false;
            if (DB.GetValue("Blocked", "bb_period_blocked", string.Format(
                "CompanyID = {0} AND [Year] = {1} AND [Period] = {2} AND RBE = 'B'", 
                    relatieId, jaar, periode), "N").ToString() == "N")
                bPeriodeGeblokkeerdBud = false;
            
            bool bPeriodeGeblokkeerdEst = false;
            if (DB.GetValue("Blocked", "bb_period_blocked", string.Format(
                                    "CompanyID = {0} AND [Year] = {1} AND [Period] = {2} AND RBE = 'E'",
                                            relatieId, jaar, periode), "N").ToString() == "N")
                bPeriodeGeblokkeerdEst = false;
            // The blocked icon follows only the real period's state.
            if (bPeriodeGeblokkeerdReal)
            {
                imgBlocked.Visibility = Visibility.Visible;
            }
            else
            {
                imgBlocked.Visibility = Visibility.Collapsed;
            }

            // Transactions of the same company, year and period, ordered by date and name. The
            // payment relation name is looked up per company through the subquery.
            sbTransactions.AppendFormat("SELECT ltrim(dbo.bb_transactions.JournalCode) as JournaalCode, dbo.bb_transactions.Description as Description, dbo.bb_transactions.TransactionDate as TransactionDate, dbo.bb_transactions.Amount as Amount, dbo.bb_transactions.PaymentRelationID, (select max(dbo.bb_paymentrelations.Name) from dbo.bb_paymentrelations where dbo.bb_transactions.PaymentRelationID = dbo.bb_PaymentRelations.PaymentRelationID AND dbo.bb_transactions.CompanyID = dbo.bb_PaymentRelations.CompanyID ) as [Name] FROM         dbo.bb_transactions WHERE     dbo.bb_transactions.CompanyID = {0} AND dbo.bb_transactions.Year = {1} AND dbo.bb_transactions.Period = {2} ORDER BY dbo.bb_transactions.TransactionDate, [Name]", relatieId, jaar, periode);
            DB.GetData(sbBalance.ToString(), dt);
            DB.GetData(sbTransactions.ToString(), dtTransactions);
            lblJaarPeriode.Content = periode + " - " + jaar;

            // With no balance rows the method stops here. BalanceList stays null and totals are
            // not recalculated.
            if (dt.Rows.Count == 0)
            {
                return;
            }

            // aantalBoekingen counts the detail rows below that carry a non-zero amount.
            aantalBoekingen = 0;
            ArrayList alBedragen = new ArrayList();
            DataRow drOrg = null;

            for (int i = 0; i < dt.Rows.Count; i++)
            {
                DataRow dr = dt.Rows[i];

                // Remarks that are missing or contain only whitespace are stored as null.
                if (MC.Null2String(dr["Remark"], "~~~~~~") != "~~~~~~")
                {
                    if (string.IsNullOrWhiteSpace(dr["Remark"] as string))
                    {
                        dr["Remark"] = null;
                    }
                }
                else
                {
                    dr["Remark"] = null;
                }
                // drOrg is the parent row of the current journal code. It is reset when the code
                // changes, which relies on the query ordering by JournalCode and then Priority.
                if (drOrg != null)
                {
                    if (dr["Journalcode"].ToString() != drOrg["Journalcode"].ToString()) drOrg = null;
                }
                // The Visited column is rebuilt from the stored flag, where every value other than
                // "N" counts as visited.
                if (dr["tmpVisited"].ToString() != "N")
                {
                    dr["Visited"] = true;
                }
                else
                {
                    dr["Visited"] = false;
                }

                // A missing PLB becomes "-". "P" becomes "R" and every other value "B".
                if ((dr["PLB"] == null) || (dr["PLB"] == System.DBNull.Value))
                {
                    dr["PLB"] = "-";
                }
                else if (dr["PLB"].ToString() == "P")
                {
                    dr["PLB"] = "R";
                }
                else
                {
                    dr["PLB"] = "B";
                }

                // The leadsheet code comes from htLeadsheet, which the year handler fills for the
                // same company and year.
                if (htLeadsheet.ContainsKey(dr["BridgeCode"].ToString())) dr["LeadsheetCode"] = htLeadsheet[dr["BridgeCode"].ToString()].ToString();

                // Rows with Priority above 0 are detail bookings that are summed into their
                // parent.
                if (Convert.ToInt32(dr["Priority"]) > 0)
                {
                    if (drOrg == null)
                    {
                        // The code's priority 0 row is looked up, with quotes doubled for the
                        // filter expression. If there is not exactly one, a zeroed copy of this
                        // detail row becomes the parent.
                        DataRow[] drWO = dt.Select(string.Format("JournalCode = '{0}' AND Priority = 0", MC.Null2String(dr["Journalcode"], "").Replace("'", "''")));
                        if (drWO.Length != 1)
                        {
                            DataRow drNew = dt.NewRow();
                            drNew.ItemArray = dr.ItemArray;
                            drNew["Priority"] = 0;
                            drNew["AmountVal"] = 0;
                            drNew["Amount"] = 0;
                            drNew["Journaal"] = 0;
                            drNew["Fiscaal"] = 0;
                            drNew["Herrub"] = 0;
                            // New parents are queued and added after the loop. The loop re-reads
                            // dt.Rows.Count, so rows added now would be visited as well.
                            alBedragen.Add(drNew);
                            drOrg = drNew;
                        }
                        else
                        {
                            drOrg = drWO[0];
                        }

                        // A parent whose Saldo is still 0 starts from its own AmountVal before the
                        // detail amounts are added.
                        if (MC.Null2Double(drOrg["Saldo"], 0) == 0)
                        {
                            drOrg["Saldo"] = drOrg["AmountVal"];
                        }
                    }
                    // Recat "Y" goes to Herrub, "F" to Fiscaal and anything else to Journaal, on
                    // both the detail and the parent. Example: parent 1000, detail Y 200, detail F
                    // -50 gives parent Herrub 200, Fiscaal -50 and Saldo 1150.
                    switch (dr["Recat"].ToString())
                    {
                        case "Y":
                            dr["Herrub"] = dr["AmountVal"];
                            drOrg["Herrub"] = (Convert.ToDouble(drOrg["Herrub"]) + Convert.ToDouble(dr["AmountVal"]));
                            break;
                        case "F":
                            dr["Fiscaal"] = dr["AmountVal"];
                            drOrg["Fiscaal"] = (Convert.ToDouble(drOrg["Fiscaal"]) + Convert.ToDouble(dr["AmountVal"]));
                            break;
                        default:
                            dr["Journaal"] = dr["AmountVal"];
                            drOrg["Journaal"] = (Convert.ToDouble(drOrg["Journaal"]) + Convert.ToDouble(dr["AmountVal"]));
                            break;
                    }
                    if (Convert.ToDouble(dr["AmountVal"]) != 0) aantalBoekingen++;
                    // The detail's own Saldo and AmountVal are cleared, so its amount counts only
                    // in the parent.
                    dr["Saldo"] = 0;
                    drOrg["Saldo"] = (Convert.ToDouble(drOrg["Saldo"]) + Convert.ToDouble(dr["AmountVal"]));
                    dr["AmountVal"] = System.DBNull.Value;

                }
                else
                {
                    // A priority 0 row becomes the parent for the rows that follow, with Saldo
                    // seeded from AmountVal.
                    drOrg = dr;
                    drOrg["Saldo"] = drOrg["AmountVal"];

                    if (htLeadsheet.ContainsKey(drOrg["BridgeCode"].ToString())) drOrg["LeadsheetCode"] = htLeadsheet[drOrg["BridgeCode"].ToString()].ToString();
                }
            }
            foreach (DataRow dr in alBedragen)
            {
                dt.Rows.Add(dr);
            }

            // Rows where all five amounts are zero are collected first and removed afterwards.
            // Removing them inside the index loop would skip the row that follows each removal.
            ArrayList alRemove = new ArrayList();
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                DataRow dr = dt.Rows[i];
                if ((Convert.ToDouble(dr["Saldo"]) == 0) && (Convert.ToDouble(dr["Amount"]) == 0) && (Convert.ToDouble(dr["Herrub"]) == 0) && (Convert.ToDouble(dr["Journaal"]) == 0) && (Convert.ToDouble(dr["Fiscaal"]) == 0))
                {
                    alRemove.Add(dr);
                }
            }

            if (alRemove.Count > 0)
            {
                foreach (DataRow dr in alRemove)
                {
                    dt.Rows.Remove(dr);
                }
            }

            // Remaining zero amounts become DBNull, so they show as empty cells rather than 0.
            for (int i = 0; i < dt.Rows.Count; i++)
            {
                DataRow dr = dt.Rows[i];
                if (Convert.ToDouble(dr["Saldo"]) == 0) dr["Saldo"] = System.DBNull.Value;
                if (Convert.ToDouble(dr["Amount"]) == 0) dr["Amount"] = System.DBNull.Value;
                if (Convert.ToDouble(dr["Herrub"]) == 0) dr["Herrub"] = System.DBNull.Value;
                if (Convert.ToDouble(dr["Fiscaal"]) == 0) dr["Fiscaal"] = System.DBNull.Value;
                if (Convert.ToDouble(dr["Journaal"]) == 0) dr["Journaal"] = System.DBNull.Value;                
            }
            // The view shows only parent rows.
            dt.DefaultView.RowFilter = "Priority = 0";

            // BalanceList takes only the parent rows. Visited comes from tmpVisited, and each item
            // gets UpdateVisitedReal as its update callback.
            BalanceList = (
               from row in dt.AsEnumerable()
                 .Where(r => r.Field<int?>("Priority") == 0)
               select new TordeLixData
               {
                   Visited = row.Field<string>("tmpVisited") != "N",
                   JournalCode = row.Field<string>("JournalCode"),
                   BridgeCode = row.Field<string>("BridgeCode"),
                   Description = row.Field<string>("Description"),
                   AccDescription = row.Field<string>("Description"),
                   BCDescription = row.Field<string>("BCDescription"),
                   PLB = row.Field<string>("PLB"),
                   RBE = row.Field<string>("RBE"),
                   LeadsheetCode = row.Field<string>("LeadsheetCode"),
                   Amount = row.Field<double?>("Amount"),
                   AmountVal = row.Field<double?>("AmountVal"),
                   Remark = row.Field<string>("Remark"),
                   Recat = row.Field<string>("Recat"),
                   Journaal = row.Field<double?>("Journaal"),
                   Herrub = row.Field<double?>("Herrub"),
                   Fiscaal = row.Field<double?>("Fiscaal"),
                   Code = row.Field<string>("Code"),
                   Priority = row.Field<int?>("Priority"),
                   Saldo = row.Field<double?>("Saldo"),
                   update = this.UpdateVisitedReal,
                   TimeStamp = row.Field<DateTime?>("TimeStamp")
               }).ToList();

            // The list is reordered by SortableJournalCode rather than by the query order.
            BalanceList = (from row in BalanceList select row).OrderBy(r => r.SortableJournalCode).ToList();

            // The previously selected line is restored by journal code. If that code is gone,
            // FirstOrDefault leaves BalanceItem null.
            if (!string.IsNullOrEmpty(selectedJournalCode))
            {
                BalanceItem = BalanceList.FirstOrDefault(b => b.JournalCode == selectedJournalCode);
            }

            // Totals are recalculated after the list is final. The commercial or fiscal radio
            // handler is then re-run with null arguments, so the current view mode applies to the
            // new rows.
            CalcSaldo();
            CalcProfit();
            SetLastUpdate();

            btnAccountScheme.IsEnabled = true;
            if (rbCommercieel.IsChecked == true)
            {
                rbCommercieel_Checked(null, null);
            }
            else
            {
                rbFiscaal_Checked(null, null);
            }

            BalansPerioden.Find(jaar, periode);

            // The subcode description option is applied again, because the rows were just rebuilt.
            if (mnuToonSubcodeOmschrijving) mnuToonSubcodeOmschrijving_Checked(null, null);

            // Outstanding receivables ("V") and payables are placed in 30, 60 and 90 day labels,
            // with any other day count going to the _1 labels. The labels are cleared only when
            // rows exist. Example: (30,V,100), (45,B,20) and (60,V,50) show VorderTot 150.00 and
            // BetaalTot 20.00.
            StringBuilder sbAmounts = new StringBuilder("");
            sbAmounts.AppendFormat("SELECT Days, VorderenBetalen, Amount FROM bb_OutstandingAmounts WHERE RelatieID = {0} AND Year = {1} And Period = {2}", relatieId, jaar, periode);
            DataTable dtAmounts = new DataTable();
            if (DB.GetData(sbAmounts.ToString(), dtAmounts) > 0)
            {
                double totVorder = 0;
                double totBetaal = 0;
                foreach (Label lb in new Label[] { Vorder30, Betaal30, Vorder60, Betaal60, Vorder90, Betaal90, Vorder_1, Betaal_1 }) lb.Content = "";
                foreach (DataRow dr in dtAmounts.Rows)
                {
                    Double amount = Convert.ToDouble(dr["Amount"]);
                    Label l = null;
                    Char c = Convert.ToChar(dr["VorderenBetalen"]);
                    switch (Convert.ToInt32(dr["Days"]))
                    {
                        case 30:
                            l = (c == 'V') ? Vorder30 : Betaal30;
                            break;
                        case 60:
                            l = (c == 'V') ? Vorder60 : Betaal60;
                            break;
                        case 90:
                            l = (c == 'V') ? Vorder90 : Betaal90;
                            break;
                        default:
                            l = (c == 'V') ? Vorder_1 : Betaal_1;
                            break;
                    }
                    // Amounts are formatted with N2, so the current culture decides the
                    // separators.
                    if (c == 'V') totVorder += amount; else totBetaal += amount;
                    l.Content = amount.ToString("N2");
                }
                VorderTot.Content = totVorder.ToString("N2");
                BetaalTot.Content = totBetaal.ToString("N2");
                Ouderdom.Visibility = Visibility.Visible;
            }

        }
        #endregion
    }
}
