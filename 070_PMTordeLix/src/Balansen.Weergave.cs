/*
 * Part of a WPF balance window that shows one relation's balance for a chosen year and period on
 * three tabs: real, budget and estimated, stored under RBE codes 'R', 'B' and 'E'. Most handlers
 * start from the same shared selection: the relation row in selRow, the year and period combos,
 * and the focused BalanceItem. They return early or disable their command when part of that
 * selection is missing. Changes are written straight to bb_balance or bb_period_blocked through
 * DB. In-memory lines in BalanceList are recalculated and then announced through OnPropertyChanged
 * so the grid refreshes. Modal dialogs dim the window to opacity 0.8 and restore it to 1 once
 * ShowDialog returns.
 */
using BB_Library;
using BRANODEX;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Connect;
using BRANODEX.Connect.UI;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace PM_TordeLix
{
	public partial class Balansen : Window, INotifyPropertyChanged
	{
		//Doel: Past de budgetregels (percentage per journaalcode) toe op het budget van de periode.
		private void ApplyRules(int RelatieId, int Jaar, int Periode)
		{
			// Relation-specific rules in bb_copybudgetrules take precedence. When the relation has
			// none, the general set stored under CompanyID 0 is used. When that is also empty, the
			// budget is left untouched.
			List<BudgetRules> lstRules = new List<BudgetRules>();
			int GebruikRelatieId = RelatieId;
			int rc = DB.GetCount("bb_copybudgetrules", "CompanyID = " + RelatieId.ToString());
			if (rc == 0)
			{
				// The rules now come from CompanyID 0, but the journal codes they apply to are
				// still the relation's own codes from bb_bridge.
				GebruikRelatieId = 0;
				rc = DB.GetCount("bb_copybudgetrules", "CompanyID = 0");
			}
			if (rc == 0)
			{
				return;
			}

			// The join on BridgeCode turns each rule into a journal code and percentage pair for
			// this relation. DISTINCT collapses bridge codes that map to the same journal code
			// with the same percentage.
			string sql = $@"
						SELECT   DISTINCT bb_bridge.JournalCode, bb_copybudgetrules.Percentage
                        FROM     bb_bridge, bb_copybudgetrules
                        WHERE    bb_bridge.CompanyID  = {RelatieId}
                        AND      bb_bridge.BridgeCode = bb_copybudgetrules.BridgeCode
                        AND      bb_copybudgetrules.CompanyID = {GebruikRelatieId}";

			DataTable dt = new DataTable();
			DB.GetData(sql, dt);
			// A NULL percentage becomes 0, and a zero percentage is skipped in the loop below.
			lstRules = dt.AsEnumerable().Select(row => new BudgetRules
			{
				JournalCode = row.Field<string>("JournalCode"),
				Percentage = row.Field<double?>("Percentage") ?? 0f,
			}
			).ToList();

			// Placeholders are {0} factor, {1} user, {2} relation, {3} year, {4} period and {5}
			// journal code. Only budget rows (RBE 'B') are scaled, and each touched row gets
			// Visited 'N' again. Running the method twice compounds the factor.
			string sSql = @"
					UPDATE		bb_balance 
					SET			Amount		=	Amount * {0}, 
								Visited		=	'N',
								UserId		=	{1},
								TimeStamp	=	GetDate()
					WHERE RBE = 'B' 
					AND CompanyId		= {2} 
					AND [Year]			= {3} 
					AND Period			= {4}
					AND JournalCode		= '{5}'";

			int i = 0;
			// The bar runs from 0 to the rule count. Value is raised before each rule, so it
			// reaches Maximum on the last rule.
			pbImport.IsIndeterminate = false;
			pbImport.Maximum = lstRules.Count;
			pbImport.Minimum = 0;
			foreach (BudgetRules r in lstRules)
			{
				pbImport.Value = ++i;
				// Lets the window repaint the progress bar while the loop runs on the UI thread.
				MC.DoEvents();
				if (r.Percentage != 0)
				{
					// The percentage becomes a multiplier. For example, 10 gives 1.1, so 200
					// becomes 220, and -25 gives 0.75, so 200 becomes 150.
					var fctr = (r.Percentage / 100.0f) + 1f;
					// Invariant culture keeps a decimal point in the SQL text under a
					// comma-decimal culture. Single quotes in the journal code are doubled for the
					// string literal.
					DB.ExecSQL(String.Format(sSql, fctr.ToString(CultureInfo.InvariantCulture), ConfigService.Current.Credentials.PersoonId, RelatieId, Jaar, Periode, r.JournalCode?.Replace("'", "''")));
				}
			}
		}

		/// <summary>
		/// A call with waarde 0 makes the bar visible and sets its range, so callers must begin at
		/// 0. Later calls only move the value and tooltip and pump the UI.
		/// </summary>
		private void Voortgang(int waarde, int bereik)
		{
			if (waarde == 0)
			{
				pbImport.Visibility = Visibility.Visible;
				pbImport.Maximum = bereik;
				pbImport.Minimum = 0;
			}
			if (waarde > bereik)
			{
				// Only the local copy used in the tooltip grows, not pbImport.Maximum. For
				// example, waarde 120 with bereik 100 reports 200 operations.
				bereik += 100;
			}
			// The step is shown one-based, so waarde 0 displays step 1.
			pbImport.ToolTip = $"Er worden {bereik} bewerkingen op de database uitgevoerd. Een ogenblik geduld aub. Bezig met berwerking : {waarde + 1}";
			pbImport.Value = waarde;
			MC.DoEvents();
		}

		/// <summary>
		/// Each line's Description is swapped to BCDescription and the choice is kept in the flag.
		/// Without a loaded list the flag is not changed.
		/// </summary>
		private void mnuToonSubcodeOmschrijving_Checked(object sender, RoutedEventArgs e)
		{
			if (BalanceList == null)
			{
				return;
			}

			mnuToonSubcodeOmschrijving = true;
			foreach (var balans in BalanceList) {
				balans.Description = balans.BCDescription;
			}
		}

		/// <summary>
		/// Puts the account description (AccDescription) back on every line and clears the flag.
		/// </summary>
		private void mnuToonSubcodeOmschrijving_Unchecked(object sender, RoutedEventArgs e)
		{
			if (BalanceList == null)
			{
				return;
			}

			mnuToonSubcodeOmschrijving = false;
			foreach (var balans in BalanceList)
			{
				balans.Description = balans.AccDescription;
			}
		}

		#region Journal
		private void ExecuteJournal(object sender, ExecutedRoutedEventArgs e)
		{
			ToonRekeningnummerMutaties();
		}

		/// <summary>
		/// Enabled only when more than one row in dtBalance carries the selected journal code. With
		/// nothing selected the handler leaves CanExecute at its default.
		/// </summary>
		private void CanJournal(object sender, CanExecuteRoutedEventArgs e)
		{
			if (BalanceItem == null)
			{
				return;
			}

			string sJournalCode = BalanceItem.JournalCode;
			// DataTable.Select searches the table's rows directly, independent of the grid view's
			// RowFilter.
			DataRow[] dr = dtBalance.Select("JournalCode = '" + sJournalCode + "'");

			e.CanExecute = (dr.Length > 1);
		}

		/// <summary>
		/// Shows the transactions booked on the selected line's journal code, oldest first, in a
		/// ViewMutaties dialog.
		/// </summary>
		private void ExecuteProperties(object sender, ExecutedRoutedEventArgs e)
		{
			if (BalanceItem == null)
			{
				return;
			}

			string sJournaalCode = BalanceItem.JournalCode;
			string sBalansRegelOmschrijving = BalanceItem.Description;

			// Filtering a copy leaves the view of dtTransactions used elsewhere unchanged.
			// Transactions use the column name JournaalCode, while balance lines use JournalCode.
			dtTmpTransacties = dtTransactions.Copy();
			dtTmpTransacties.DefaultView.RowFilter = "JournaalCode = '" + sJournaalCode + "'";
			dtTmpTransacties.DefaultView.Sort = "TransactionDate Asc";
			if (dtTmpTransacties.DefaultView.Count <= 0)
			{
				dtTmpTransacties.Dispose();
				return;
			}

			// DefaultView.Table is the copied table itself; the filter and sort live on its
			// default view.
			Window VM = new ViewMutaties(header.SubTitle, lblJaarPeriode.Content.ToString(), sJournaalCode, sBalansRegelOmschrijving, dtTmpTransacties.DefaultView.Table);
			VM.Owner = this;
			this.Opacity = 0.8;
			VM.ShowDialog();
			this.Opacity = 1;
		}

		/// <summary>
		/// Enabled only when at least one transaction exists for the selected journal code. An
		/// empty transaction table disables it before any search is made.
		/// </summary>
		private void CanProperties(object sender, CanExecuteRoutedEventArgs e)
		{
			if (BalanceItem == null)
			{
				return;
			}

			string sJournaalCode = BalanceItem.JournalCode;
			e.CanExecute = false;
			if (dtTransactions.Rows.Count <= 0)
			{
				return;
			}

			if (dtTransactions.Select("JournaalCode = '" + sJournaalCode + "'").Length > 0)
			{
				e.CanExecute = true;
			}
		}

		#endregion



		#region Leadsheet
		/// <summary>
		/// Builds a leadsheet from every balance row sharing the selected line's leadsheet code and
		/// opens it in a modal Leadsheet window.
		/// </summary>
		private void cmdPrintLeadsheet_Executed(object sender, ExecutedRoutedEventArgs e)
		{
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null)
			{
				return;
			}

			string sTaal = drSettings["LanguageID"].ToString();
			int RelatieId = (int)selRow["RelatieID"];
			// The year column holds a double, so it is unboxed as double before narrowing to int.
			int iJaar = (int)(double)(drJaar["Jaar"]);
			int iPeriode = (int)(drPeriode["Periode"]);
			string sLeadsheetCode = BalanceItem.LeadsheetCode;
			// htSjabloon must hold a template entry for every leadsheet code that can be selected.
			string sTemplateFile = htSjabloon[sLeadsheetCode].ToString();

			DataRow[] drLeadsheetDesciption = dtLeadsheet.Select("Leadsheetcode = '" + sLeadsheetCode + "'");

			// The grid's current filter is saved here and restored after the subset is copied.
			string RowFilter = dtBalance.DefaultView.RowFilter;
			dtBalance.DefaultView.RowFilter = null;

			// Clone copies only the schema. ImportRow then copies each matching row, so the
			// leadsheet gets its own table, which is disposed after the dialog closes.
			DataTable dtLSheet = dtBalance.Clone();
			DataRow[] drSubset = dtBalance.Select("Leadsheetcode = '" + sLeadsheetCode + "'");
			for (int i = 0; i < drSubset.Length; i++)
			{
				dtLSheet.ImportRow(drSubset[i]);
			}

			dtBalance.DefaultView.RowFilter = RowFilter;

			// Expects dtLeadsheet to contain a row for the code; without one, indexing [0] throws.
			Leadsheet VM = new Leadsheet(dtLSheet, RelatieId, iJaar, iPeriode, sLeadsheetCode, sTemplateFile, drLeadsheetDesciption[0]["Omschrijving"].ToString(), sTaal, header.SubTitle, globalGebruiker);
			this.Opacity = 0.8;
			Mouse.OverrideCursor = Cursors.Wait;
			VM.ShowDialog();
			dtLSheet.Dispose();
			this.Opacity = 1;
			Mouse.OverrideCursor = null;
		}

		/// <summary>
		/// Enabled only for a selected line whose leadsheet code is not blank.
		/// </summary>
		private void cmdPrintLeadsheet_CanExecute(object sender, CanExecuteRoutedEventArgs e)
		{
			e.CanExecute = true;
			if (BalanceItem == null || string.IsNullOrWhiteSpace(BalanceItem.LeadsheetCode))
			{
				e.CanExecute = false;
			}
		}
		#endregion


		#region Update Visited
		/// <summary>
		/// Wijzig de gegevensvolledig in de balansitem zodat bij verkrijgen van focus de update onmiddelijk kan gebeuren
		/// </summary>
		private void UpdateVisitedReal()
		{
			// Writes the selected real line's Visited flag to its bb_balance row, matched on
			// journal code, year, period, the line's own RBE and relation. The stored value is the
			// first character of what MC.Bool2YN returns.
			if (BalanceItem == null)
			{
				return;
			}

			// Each key is read as a string through null-conditional calls, so a missing selection
			// yields null rather than an exception here.
			string sRelatieId = MC.GetValueFromSelectedRow(selRow, "RelatieID")?.ToString();
			string sJaar = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")?.ToString();
			string sPeriode = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromCombo(cmbPeriode), "Periode")?.ToString();

			Hashtable sqlCond = new Hashtable();
			sqlCond.Add("JournalCode", BalanceItem.JournalCode);
			sqlCond.Add("Year", sJaar);
			sqlCond.Add("Period", sPeriode);
			sqlCond.Add("RBE", BalanceItem.RBE);
			sqlCond.Add("CompanyID", sRelatieId);

			Hashtable sqlColumnValues = new Hashtable();
			sqlColumnValues.Add("Visited", MC.Bool2YN(BalanceItem.Visited)[0].ToString());

			DB.UpdateRecords("bb_balance", sqlColumnValues, sqlCond);
		}

		/// <summary>
		/// Wijzig de gegevensvolledig in de budgetitem zodat bij verkrijgen van focus de update onmiddelijk kan gebeuren
		/// </summary>
		private void UpdateVisitedBudget()
		{
			// Same update for the budget grid, but RBE is fixed to 'B' and only the Priority 0 row
			// is changed.
			if (BudgetItem == null)
			{
				return;
			}

			string sRelatieId = MC.GetValueFromSelectedRow(selRow, "RelatieID")?.ToString();
			string sJaar = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromCombo(cmbJaar), "Jaar")?.ToString();
			string sPeriode = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromCombo(cmbPeriode), "Periode")?.ToString();
			Hashtable sqlCond = new Hashtable();
			sqlCond.Add("JournalCode", BudgetItem.JournalCode);
			sqlCond.Add("Year", sJaar);
			sqlCond.Add("Period", sPeriode);
			sqlCond.Add("RBE", "B");
			sqlCond.Add("CompanyID", sRelatieId);
			sqlCond.Add("Priority", 0);

			Hashtable sqlColumnValues = new Hashtable();
			sqlColumnValues.Add("Visited", MC.Bool2YN(BudgetItem.Visited)[0].ToString());

			DB.UpdateRecords("bb_balance", sqlColumnValues, sqlCond);
		}
		#endregion


		#region Properties
		private void Open_CanExecute(object sender, CanExecuteRoutedEventArgs e)
		{
			// Opening is possible whenever a balance line is selected.
			e.CanExecute = BalanceItem != null;
		}

		/// <summary>
		/// Opens the remark editor for the selected line. Only an accepted, non-blank text is
		/// stored, so a remark cannot be cleared this way.
		/// </summary>
		private void OpmerkingCommand()
		{
			if (balanceItem == null || cmbJaar.SelectedItem == null || cmbPeriode.SelectedItem == null)
			{
				return;
			}

			string sRelatieId = selRow.ValueOf<string>("RelatieID");
			string sJaar = cmbJaar.SelectedDataRow().ValueOf<string>("Jaar");
			string sPeriode = cmbPeriode.SelectedDataRow().ValueOf<string>("Periode");
			EditOpmerking remarkEdit = new EditOpmerking(BalanceItem.Remark) { Owner = this };
			remarkEdit.ShowDialog();
			if (remarkEdit.DialogResult == true && !string.IsNullOrWhiteSpace(remarkEdit.RemarkText))
			{
				BalanceItem.Remark = remarkEdit.RemarkText;
				Hashtable sqlCond = new Hashtable();
				sqlCond.Add("CompanyID", sRelatieId);
				sqlCond.Add("Year", sJaar);
				sqlCond.Add("Period", sPeriode);
				sqlCond.Add("JournalCode", BalanceItem.JournalCode);
				sqlCond.Add("RBE", BalanceItem.RBE);
				// A missing priority is matched as 0.
				sqlCond.Add("Priority", BalanceItem.Priority.GetValueOrDefault());
				Hashtable sqlColumnValues = new Hashtable();
				// The SQL value gets doubled quotes, while the in-memory Remark keeps the text as
				// typed.
				sqlColumnValues.Add("Remark", BalanceItem.Remark.Replace("'", "''"));
				DB.UpdateRecords("bb_balance", sqlColumnValues, sqlCond);
				// Database errors are shown to the user; the in-memory remark stays changed either
				// way.
				if (DB.DbError())
				{
					BRANODEX.CompositeControls.Show.Dialog.Error(DB.GetErrorMessages(), this);
				}
			}
		}

		#endregion

		#region Print

		/// <summary>
		/// Passes the current balance and the multi-year table, plus the relation's name and search
		/// code, to the report viewer. The sender is forwarded only when it is a string; otherwise
		/// null is passed.
		/// </summary>
		public void PrintBalans_Executed(object sender, ExecutedRoutedEventArgs e)
		{
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null)
			{
				return;
			}

			int iRelatieID = (int)selRow["RelatieID"];
			string sOndernemingsnaam = (string)selRow["Bedrijfsnaam"];
			string sZoekcode = (string)selRow["ZoekCode"];
			int iJaar = (int)(double)(drJaar["Jaar"]);
			int iPeriode = (int)(drPeriode["Periode"]);

			Opacity = 0.8;
			bbLin.ShowReportViewer(dtBalance, dtBalanceYears, sOndernemingsnaam, sZoekcode, iJaar, iPeriode, sGebruiker, iRelatieID, sender as string);
			Opacity = 1;
		}

		private bool PrintBalans_CanExecute()
		{
			// Printing is possible only once multi-year data has rows.
			return dtBalanceYears.Rows.Count > 0;
		}

		/// <summary>
		/// Builds a multi-year table for PLB "B" (balance) or any other value (profit and loss).
		/// Levels 0 and 1 copy rows as they are; level 2 groups them under their Parent and level 3
		/// or higher under their Granny.
		/// </summary>
		private void PrintPosten(string PLB, int level)
		{
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null)
			{
				return;
			}
			selectiecriteria selCriteria = new selectiecriteria();
			string sOndernemingsnaam = (string)selRow["Bedrijfsnaam"];
			string sZoekcode = (string)selRow["ZoekCode"];
			int iJaar = (int)(double)(drJaar["Jaar"]);
			int iPeriode = (int)(drPeriode["Periode"]);

			// For a year Y, BJ1 to BJ5 label the columns Y, Y-1, Y-2, Y-3 and Y-4, and Periode
			// reads "period - year".
			Hashtable htCriteria = new Hashtable()
			{
				{ "Naam", sOndernemingsnaam },
				{ "Zoekcode", sZoekcode },
				{ "Periode", iPeriode + " - " + iJaar },
				{ "Gebruiker", sGebruiker },
				{ "BJ1", iJaar.ToString() },
				{ "BJ2", (iJaar - 1).ToString() },
				{ "BJ3", (iJaar - 2).ToString() },
				{ "BJ4", (iJaar - 3).ToString() },
				{ "BJ5", (iJaar - 4).ToString() },
				{ "NewLine", Environment.NewLine },
			};

			DataTable dtBalance = dtBalanceYears.Clone();
			// The Bridge primary key lets Rows.Find locate a group row already created for a
			// parent or granny code.
			dtBalance.PrimaryKey = new DataColumn[] { dtBalance.Columns["Bridge"] };
			if (level <= 1)
			{
				foreach (DataRow dr in dtBalanceYears.Select("PLB = '" + PLB + "'"))
				{
					dtBalance.ImportRow(dr);
				}
			}
			else
			{
				foreach (NewDataSet.MeerJarenBalansRow dr in dtBalanceYears.Select("PLB = '" + PLB + "'"))
				{
					NewDataSet.MeerJarenBalansRow mjbrw = null;
					if (level == 2)
					{
						mjbrw = (NewDataSet.MeerJarenBalansRow)dtBalance.Rows.Find(dr["Parent"]);
					}
					else
					{
						mjbrw = (NewDataSet.MeerJarenBalansRow)dtBalance.Rows.Find(dr["Granny"]);
					}
					if (mjbrw == null)
					{
						// The first child of a group seeds it: every column is copied, then Bridge
						// is replaced by the group code.
						mjbrw = (NewDataSet.MeerJarenBalansRow)dtBalance.NewRow();
						for (int i = 0; i < dtBalance.Columns.Count; i++)
						{
							mjbrw[i] = dr[i];
						}
						if (level == 2)
						{
							mjbrw.Bridge = dr.Parent;
							// Keeps the description after the first " - " separator. For example,
							// "A1 - Vaste activa" becomes "Vaste activa".
							mjbrw.OmsBridge = dr.OmsParent.Substring(dr.OmsParent.IndexOf(" - ") + 3);
						}
						else
						{
							mjbrw.Bridge = dr.Granny;
							mjbrw.OmsBridge = dr.OmsGranny.Substring(dr.OmsGranny.IndexOf(" - ") + 3);
						}
						dtBalance.Rows.Add(mjbrw);
					}
					else
					{
						// Later children add their five yearly values for each of the FJ, JJ, HJ,
						// BJ and SJ series into the group row.
						mjbrw.FJ1 += dr.FJ1;
						mjbrw.FJ2 += dr.FJ2;
						mjbrw.FJ3 += dr.FJ3;
						mjbrw.FJ4 += dr.FJ4;
						mjbrw.FJ5 += dr.FJ5;
						mjbrw.JJ1 += dr.JJ1;
						mjbrw.JJ2 += dr.JJ2;
						mjbrw.JJ3 += dr.JJ3;
						mjbrw.JJ4 += dr.JJ4;
						mjbrw.JJ5 += dr.JJ5;
						mjbrw.HJ1 += dr.HJ1;
						mjbrw.HJ2 += dr.HJ2;
						mjbrw.HJ3 += dr.HJ3;
						mjbrw.HJ4 += dr.HJ4;
						mjbrw.HJ5 += dr.HJ5;
						mjbrw.BJ1 += dr.BJ1;
						mjbrw.BJ2 += dr.BJ2;
						mjbrw.BJ3 += dr.BJ3;
						mjbrw.BJ4 += dr.BJ4;
						mjbrw.BJ5 += dr.BJ5;
						mjbrw.SJ1 += dr.SJ1;
						mjbrw.SJ2 += dr.SJ2;
						mjbrw.SJ3 += dr.SJ3;
						mjbrw.SJ4 += dr.SJ4;
						mjbrw.SJ5 += dr.SJ5;
					}
				}
			}

			string sTitel = (PLB == "B" ? "Balans" : "Winst- & Verlies");
			if (level == 0)
			{
				sTitel += " gecombineerd";
			}

			if (level == 1)
			{
				sTitel += " uitgebreid";
			}

			if (level == 2)
			{
				sTitel += " subrubrieken";
			}

			if (level == 3)
			{
				sTitel += " hoofdrubrieken";
			}

			// The sort applies to the view only; the loop below walks Rows in insertion order.
			dtBalance.DefaultView.Sort = "Bridge Asc";
			foreach (NewDataSet.MeerJarenBalansRow dr in dtBalance.Rows)
			{
				// The icon compares SJ1 with SJ2. For example, 80 against 100 gives -20 and the up
				// image, 120 gives the down image, and equal values give no image.
				if (dr.SJ1 - dr.SJ2 < 0)
				{
					dr.Plaatje = MC.LoadImage("Print-OK-Up.png");
				}
				else if (dr.SJ1 - dr.SJ2 > 0)
				{
					dr.Plaatje = MC.LoadImage("Print-NOK-Down.png");
				}
				else
				{
					dr.Plaatje = null;
				}
			}
		}

		/// <summary>
		/// Printing needs a relation, a year, a period and a non-empty dtBalance.
		/// </summary>
		private void CanPrint(object sender, CanExecuteRoutedEventArgs e)
		{
			e.CanExecute = true;
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null)
			{
				e.CanExecute = false;
			}
			if (dtBalance == null || dtBalance.Rows.Count == 0)
			{
				e.CanExecute = false;
			}
		}
		#endregion

		#region Active Tab
		/// <summary>
		/// Each tab handler sets all three tab flags explicitly, reloads the period combos for that
		/// tab and reselects the balance. Only the real tab enables the correction button.
		/// </summary>
		private void tabBudget_Selected(object sender, RoutedEventArgs e)
		{
			tabReal.IsSelected = false;
			tabEstimated.IsSelected = false;
			tabBudget.IsSelected = true;
			// The current period is captured before the combos are refilled, so the same year and
			// month can be selected again afterwards.
			BalancePeriode currentPer = BalansPerioden.CurrentPeriod;
			FillPeriodeCombos();
			if (currentPer != null)
			{
				GotoPeriode(currentPer.iJaar, currentPer.iMaand);
			}

			SelecteerBalans();

			btnCorrectie.IsEnabled = false;
			// The import button label follows the tab; the estimated tab leaves the label as it
			// was.
			ImportButtonLabel = "Budget samenstellen";
		}

		private void tabReal_Selected(object sender, RoutedEventArgs e)
		{
			tabReal.IsSelected = true;
			tabEstimated.IsSelected = false;
			tabBudget.IsSelected = false;
			BalancePeriode currentPer = BalansPerioden.CurrentPeriod;
			FillPeriodeCombos();
			if (currentPer != null)
			{
				GotoPeriode(currentPer.iJaar, currentPer.iMaand);
			}

			SelecteerBalans();

			btnCorrectie.IsEnabled = true;
			ImportButtonLabel = "Importeer saldibalans";
		}

		private void tabEstimated_Selected(object sender, RoutedEventArgs e)
		{
			tabReal.IsSelected = false;
			tabEstimated.IsSelected = true;
			tabBudget.IsSelected = false;
			BalancePeriode currentPer = BalansPerioden.CurrentPeriod;
			FillPeriodeCombos();
			if (currentPer != null)
			{
				GotoPeriode(currentPer.iJaar, currentPer.iMaand);
			}

			SelecteerBalans();

			btnCorrectie.IsEnabled = false;
		}
		#endregion

		#region Instellingen

		/// <summary>
		/// Opens the KopieerSettings dialog for the selected relation.
		/// </summary>
		private void RekenInstellingen(object sender, RoutedEventArgs e)
		{
			if (selRow == null)
			{
				return;
			}

			KopieerSettings VM = new KopieerSettings((int)selRow["RelatieID"]);
			VM.Owner = this;
			this.Opacity = 0.8;
			VM.ShowDialog();
			this.Opacity = 1;
		}

		/// <summary>
		/// Disabled once the real period is flagged as blocked, whichever tab is active.
		/// </summary>
		private void Blokkeer_CanExecute(object sender, CanExecuteRoutedEventArgs e)
		{
			e.CanExecute = true;
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null || bPeriodeGeblokkeerdReal)
			{
				e.CanExecute = false;
			}
		}

		/// <summary>
		/// After confirmation, marks the period blocked for the RBE of the active tab, defaulting
		/// to 'R'. The block indicator image is shown only for the real tab.
		/// </summary>
		private void Blokkeer_Executed(object sender, ExecutedRoutedEventArgs e)
		{
			DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
			DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
			if (selRow == null || drJaar == null || drPeriode == null)
			{
				return;
			}

			if (BRANODEX.CompositeControls.Show.Dialog.Question((string)htTeksten[sMsgBlock], MessageBoxButton.YesNo, this) == MessageBoxResult.No)
			{
				return;
			}

			int RelatieId = (int)selRow["RelatieID"];
			int Jaar = (int)(double)(drJaar["Jaar"]);
			int Periode = (int)(drPeriode["Periode"]);
			string RBE = "R";


			TabItem ti = tbMain.SelectedItem as TabItem;
			if (ti == tabReal)
			{
				RBE = "R";
				bPeriodeGeblokkeerdReal = true;
				imgBlocked.Visibility = Visibility.Visible;
			}
			if (ti == tabBudget)
			{
				RBE = "B";
				bPeriodeGeblokkeerdBudget = true;
			}
			if (ti == tabEstimated)
			{
				RBE = "E";
				bPeriodeGeblokkeerdEstimated = true;
			}

			// When no Blocked value exists, Null2String yields "-" and a new row is inserted;
			// otherwise the existing row is set to 'Y'.
			if (MC.Null2String(DB.GetValue("Blocked", "bb_period_blocked", $"CompanyID = {RelatieId} AND [Year] = {Jaar} AND [Period] = {Periode} AND RBE = '{RBE}'"), "-") == "-")
			{
				Hashtable sqlColumnValues = new Hashtable();
				sqlColumnValues.Add("CompanyID", RelatieId);
				sqlColumnValues.Add("Year", Jaar);
				sqlColumnValues.Add("Period", Periode);
				sqlColumnValues.Add("RBE", RBE);
				sqlColumnValues.Add("Blocked", "Y");
				DB.InsertRecord("bb_period_blocked", sqlColumnValues);
			}
			else
			{
				Hashtable sqlCond = new Hashtable();
				Hashtable sqlColumnValues = new Hashtable();
				sqlCond.Add("CompanyID", RelatieId);
				sqlCond.Add("Year", Jaar);
				sqlCond.Add("Period", Periode);
				sqlCond.Add("RBE", RBE);
				sqlColumnValues.Add("Blocked", "Y");
				DB.UpdateRecords("bb_period_blocked", sqlColumnValues, sqlCond);
			}
		}

		#endregion

		/// <summary>
		/// Recomputes the commercial saldo of each Priority 0 line as Amount + Herrub + Journaal,
		/// counting missing parts as 0. Lines with a null or other priority are skipped. Profit and
		/// saldo totals are then recalculated.
		/// </summary>
		private void rbCommercieel_Checked(object sender, RoutedEventArgs e)
		{
			if (BalanceList == null)
			{
				return;
			}

			foreach (var balance in BalanceList)
			{
				if (balance == null)
				{
					continue;
				}

				// A null priority maps to -1, so it is skipped as well.
				if (balance.Priority.GetValueOrDefault(-1) != 0)
				{
					continue;
				}

				balance.Saldo = balance.AmountVal.GetValueOrDefault() + balance.Herrub.GetValueOrDefault() + balance.Journaal.GetValueOrDefault();
				balance.Saldo.ToString();
			}

			// Column 10 is hidden here and shown again by the fiscal handler.
			myDataGrid.Columns[10].Visibility = System.Windows.Visibility.Collapsed;

			#region Bereken het resultaat
			CalcProfit();
			#endregion
			#region Bereken de balans
			CalcSaldo();
			#endregion
			OnPropertyChanged("BalanceList");
		}

		/// <summary>
		/// Same as the commercial view but adds Fiscaal. For example, Amount 100, Herrub 5,
		/// Journaal -10 and Fiscaal 20 give 95 commercial and 115 fiscal.
		/// </summary>
		private void rbFiscaal_Checked(object sender, RoutedEventArgs eventArgs)
		{
			if (BalanceList == null)
			{
				return;
			}

			foreach (var balance in BalanceList)
			{
				if (balance == null)
				{
					continue;
				}

				if (balance.Priority.GetValueOrDefault(-1) != 0)
				{
					continue;
				}

				balance.Saldo = balance.AmountVal.GetValueOrDefault() + balance.Herrub.GetValueOrDefault() + balance.Journaal.GetValueOrDefault() + balance.Fiscaal.GetValueOrDefault();
			}

			myDataGrid.Columns[10].Visibility = Visibility.Visible;

			#region Bereken het resultaat
			CalcProfit();
			#endregion
			#region Bereken de balans
			CalcSaldo();
			#endregion
			OnPropertyChanged("BalanceList");
		}

		private void button1_Click(object sender, RoutedEventArgs e)
		{

		}

		/// <summary>
		/// These Loaded handlers keep references to controls created inside menus and templates so
		/// other handlers can reach them.
		/// </summary>
		private void mnuCopyPeriode_Loaded(object sender, RoutedEventArgs e)
		{
			cbPCopy = sender as ComboBox;
		}

		private void mnuCopyJaar_Loaded(object sender, RoutedEventArgs e)
		{
			cbJCopy = sender as ComboBox;
		}

		private void mnuWijzigPeriode_Loaded(object sender, RoutedEventArgs e)
		{
			cbPWijzig = sender as ComboBox;
		}

		private void mnuWijzigJaar_Loaded(object sender, RoutedEventArgs e)
		{
			cbJWijzig = sender as ComboBox;
		}


		#region Instellingen
		private void btnShowFDF_Click(object sender, RoutedEventArgs e)
		{
			// The explanation dialog appears only when there is text to show.
			if (!string.IsNullOrWhiteSpace(fdfUitleg))
			{
				BRANODEX.CompositeControls.Show.Dialog.Information(fdfUitleg, null);
			}
		}

		private void btnInstellingen_Click(object sender, RoutedEventArgs e)
		{
			this.PopupEigenschappen.PopupAnimation = PopupAnimation.Fade;
			// With StaysOpen false the popup closes on any click outside it.
			this.PopupEigenschappen.StaysOpen = false;
			this.PopupEigenschappen.IsOpen = true;
			this.btnSaveProperties.Focus();
		}

		private void imgBlocked_Loaded(object sender, RoutedEventArgs e)
		{
			imgBlocked = sender as Image;
		}

		private void lblSaldo_Loaded(object sender, RoutedEventArgs e)
		{
			RealSaldo = sender as Label;
		}

		private void lblProfit_Loaded(object sender, RoutedEventArgs e)
		{
			RealResult = sender as Label;
		}
		#endregion

		/// <summary>
		/// The web settings button starts disabled. It is re-enabled only when a client is loaded
		/// and the chosen FDF row has a non-empty FDFID.
		/// </summary>
		private void cmbFDF_SelectionChanged(object sender, SelectionChangedEventArgs e)
		{
			btnWebInstellingen.IsEnabled = false;
			if (drKlant == null)
			{
				return;
			}

			var drFDF = MC.GetSelectedDataRowFromCombo(cmbFDF);
			if (drFDF == null)
			{
				return;
			}

			cmbBeginBoekjaar.ToolTip = null;
			cmbBeginBoekjaar.IsEnabled = true;
			if (MC.Null2String(drFDF["FDFID"], "") != "")
			{
				btnWebInstellingen.IsEnabled = true;
			}
		}

		private void openFdfInstellingen()
		{
			if (selRow == null)
			{
				return;
			}

			// Cast to a DataRowView requires that an FDF entry is selected.
			int RelatieID = (int)selRow["RelatieID"];
			DataRow attachedClient = ((DataRowView)cmbFDF.SelectedItem).Row;
			if (attachedClient == null)
			{
				return;
			}
			int FDF_ID = (int)attachedClient["FDFID"];
			// An FDFID above -1 opens the native management form for that id. Otherwise the
			// settings dialog is opened with the connector derived from the Macro field.
			if (FDF_ID > -1)
			{
				// Native Flame registered
				FenriRaTordeLixBeheer.frmMain VM = new FenriRaTordeLixBeheer.frmMain(true, FDF_ID);
				this.Opacity = 0.8;
				VM.ShowDialog();
				this.Opacity = 1;
			}
			else
			{
				FdfSettingsService.OpenSettingsDialog(
					attachedClient["Macro"].ToString().getPmConnectorByMacroField(),
					RelatieID, this, this.globalGebruiker);
			}
		}

		private void btnWebInstellingen_Click(object sender, RoutedEventArgs e)
		{
			openFdfInstellingen();
		}
	}
}
