/*
 * Code-behind for a balance window that totals the result and balance of the real or budget
 * figures on screen, opens modal dialogs for manual input, the account scheme, journal entries and
 * administration, and moves between stored periods. It also copies, moves and deletes a period's
 * rows in bb_balance and related tables, and converts calendar months to bookkeeping periods to
 * test whether a requested period is in the future. Most handlers read the same shared state:
 * selRow for the company, the rows selected in cmbJaar and cmbPeriode, and the selected tab, which
 * becomes the "R", "B" or "E" code passed on. Each dialog is opened the same way: the window is
 * dimmed to 0.8 opacity, the dialog is shown modally, and afterwards the data is reloaded or
 * reselected before opacity goes back to 1.
 */
using System;
using System.Data;
using System.Linq;
using System.Text;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using BRANODEX.Configuration;
using BB_Library;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.File.Registration;
using BRANODEX.Controls;
using PmCn = BRANODEX.Connect.AppLogic;

namespace PM_TordeLix
{
    public partial class Balansen : Window, INotifyPropertyChanged
    {
        /// <summary>
        /// Fills LastUpdateDecription from LastUpdateMessage, putting the newest TimeStamp of
        /// BalanceList in place of each "--" in the message. With no list, or with no timestamp at
        /// all, the message is used unchanged.
        /// </summary>
        private void SetLastUpdate()
        {
            if (BalanceList == null)
            {
                LastUpdateDecription = LastUpdateMessage;
                return;
            }

            // TimeStamp is nullable, so Max skips null stamps and returns null for an empty list
            // or one with only null stamps; that null goes to the else branch below.
            var lastUpdate = BalanceList.Max(t => t.TimeStamp);
            // Any exception from formatting or from Replace is swallowed, and LastUpdateDecription
            // then keeps whatever value it had before.
            try
            {
                if (lastUpdate != null)
                {
                    // Formats the date as two-digit day, two-digit month and four-digit year,
                    // separated by dashes.
                    var stamp = lastUpdate.Value.ToString("dd-MM-yyyy");
                    LastUpdateDecription = LastUpdateMessage.Replace("--", stamp);
                }
                else
                {
                    LastUpdateDecription = LastUpdateMessage;
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Adds up Saldo over the rows of the list for the selected tab that have a BridgeCode and
        /// a PLB of "R", then writes the total and a matching caption to the result labels. For
        /// example, saldi of -100 and 40 give -60, which is shown as "-60.00" under "Resultaat
        /// winst".
        /// </summary>
        private void CalcProfit()
        {
            // Returns when the active tab's list is not loaded. If neither the real nor the budget
            // tab is selected, no guard applies and the total shown is 0.
            if (tabReal.IsSelected && BalanceList == null)
            {
                return;
            }

            if (tabBudget.IsSelected && BudgetList == null)
            {
                return;
            }

            if (RealResult == null)
                return;

            Double dBalans = 0.0;
            if (tabReal.IsSelected)
            {
                foreach (var balanceItem in BalanceList)
                {
                    if (balanceItem.BridgeCode != null)
                    {
                        if (balanceItem.PLB == "R")
                        {
                            // A null Saldo counts as 0.
                            dBalans += balanceItem.Saldo.GetValueOrDefault();
                        }
                    }
                }
            }
            if (tabBudget.IsSelected)
            {
                foreach(var budgetItem in BudgetList)
                {
                    if(budgetItem.BridgeCode != null)
                    {
                        if(budgetItem.PLB == "R")
                        {
                            dBalans += budgetItem.Saldo.GetValueOrDefault();
                        }
                    }
                }
            }
            // Resets the default brush before the sign check so that the red from an earlier
            // positive total does not stay.
            RealResult.Foreground = foreground;
            RealResult.Content = dBalans.ToString("N2");

            // A negative total is shown as profit and a positive one as loss in red, so credit
            // amounts are kept as negatives.
            if (dBalans < 0)
            {
                lblProfitOms.Content = "Resultaat winst";
            }
            else if (dBalans > 0)
            {
                lblProfitOms.Content = "Resultaat verlies";
                RealResult.Foreground = Brushes.Red;
            }
            else
            {
                lblProfitOms.Content = "Resultaat";
            }
        }

        /// <summary>
        /// Adds up every Saldo in the active tab's list, with no BridgeCode or PLB filter, and
        /// shows the sum. It turns red when the sum does not net to zero at two decimals.
        /// </summary>
        private void CalcSaldo()
        {
            if (tabReal.IsSelected && BalanceList == null)
            {
                return;
            }

            if (tabBudget.IsSelected && BudgetList == null)
            {
                return;
            }

            if (RealSaldo == null)
                return;

            Double dBalans = 0.0;
            if (tabReal.IsSelected)
            {
                foreach (var balanceItem in BalanceList)
                {
                    dBalans += balanceItem.Saldo.GetValueOrDefault();
                }
            }

            if (tabBudget.IsSelected)
            {
                foreach(var budgetItem in BudgetList)
                {
                    dBalans += budgetItem.Saldo.GetValueOrDefault();
                }
            }

            if (RealSaldo != null)
            {
                RealSaldo.Foreground = foreground;
                RealSaldo.Content = dBalans.ToString("N2");
                // The test rounds to cents first. A sum of 0.004 becomes 0.00 and stays in the
                // default colour, while 0.006 becomes 0.01 and turns red.
                if (Math.Round(dBalans, 2) != 0.0)
                {
                    RealSaldo.Foreground = Brushes.Red;
                }
            }
        }

        private void btnCorrectie_Click(object sender, RoutedEventArgs e)
        {
            EditJournaalPosten();
        }

        /// <summary>
        /// Opens ManualInput for the selected company, year and period, passing command-line style
        /// switches. Afterwards it reloads the company data and restores the period that was
        /// selected before.
        /// </summary>
        private void btnManual_Click(object sender, RoutedEventArgs e)
        {
            DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            if (selRow == null || drJaar == null || drPeriode == null)
            {
                return;
            }

            int iPeriode = (int)drPeriode["Periode"];
            // The Jaar column holds a boxed double, so it must be unboxed as double before the
            // conversion to int. A direct (int) cast would throw InvalidCastException.
            int iJaar = (int)(double)drJaar["Jaar"];

            int CompanyID = (int)selRow["RelatieID"];
            TabItem tiTabblad = tbMain.SelectedItem as TabItem;

            // Maps the tab to a code: the budget tab gives "B", the estimated tab gives "E", and
            // every other tab keeps "R".
            String RBE = "R";
            if (tiTabblad == tabBudget)
            {
                RBE = "B";
            }
            if (tiTabblad == tabEstimated)
            {
                RBE = "E";
            }

            String lang = drSettings["LanguageID"].ToString();
            String[] args = new string[] { "-c", selRow["RelatieID"].ToString(), 
                                            "-y", drJaar["Jaar"].ToString(),
                                            "-p", drPeriode["Periode"].ToString(),
                                            "-r", RBE,
                                            "-l", lang};

            this.Opacity = 0.8;
            ManualInput frmInput = new ManualInput(args);
            frmInput.ShowDialog();
            // Reloads as though the company selection had changed. Because this runs after the
            // dialog closes, input saved there is shown.
            cmbRelatie_SelectionChanged(null, null);

            // Puts back the year and period read before the reload, since the reload can change
            // the combo selections.
            cmbJaar.SelectedValue = iJaar;
            cmbPeriode.SelectedValue = iPeriode;

            this.Opacity = 1;
        }

        private void btnAccountScheme_Click(object sender, RoutedEventArgs e)
        {
            if (selRow == null)
            {
                return;
            }

            // Convert.ToInt32 takes RelatieID whatever numeric type is boxed in it, unlike the
            // direct cast used in btnManual_Click.
            Brugstaat BrugsForm = new Brugstaat(Convert.ToInt32(selRow["RelatieID"]), false, false);
            this.Opacity = 0.8;
            // Setting Owner ties the dialog to this window while it is shown modally.
            BrugsForm.Owner = this;
            BrugsForm.ShowDialog();

            // update the row
            cmbPeriode_SelectionChanged(null, null);
            // Re-runs the period handler and FillHtBridge after the dialog closes, so changes to
            // the account scheme reach the grid.
            FillHtBridge(selRow["RelatieID"].ToString(), false);
            this.Opacity = 1;
        }


        private void Close_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
        }

        private void Close_Executed(object sender, ExecutedRoutedEventArgs e)
        {
            this.Close();
        }

        private void Help_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            // Reports the Help command as unavailable, so WPF disables the sources bound to it and
            // does not invoke Help_Executed through the command.
            e.CanExecute = false;
        }

        private void Help_Executed(object sender, ExecutedRoutedEventArgs e)
        {
            MC.PM_ShowHelp("https://help.vendor.example/record/tordelix");
        }

        private void NextPage_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            // The command is enabled only while BalansPerioden reports a later stored period.
            e.CanExecute = BalansPerioden.HasNext();
        }

        private void NextPage_Executed(object sender, ExecutedRoutedEventArgs e)
        {
            // Next returns null when there is nothing further, and then the selection is left as
            // it is.
            BalancePeriode itm = BalansPerioden.Next();
            if (itm == null)
            {
                return;
            }

            GotoPeriode(itm.iJaar, itm.iMaand);
        }

        /// <summary>
        /// Moves the view by setting the year combo first and then the period combo. A stored
        /// BalancePeriode found by Find supplies the values, and otherwise the requested year and
        /// period are used as given.
        /// </summary>
        private void GotoPeriode(int jaar, int periode)
        {
            BalancePeriode found = BalansPerioden.Find(jaar, periode);
            if (found == null)
            {
                cmbJaar.SelectedValue = jaar;
                cmbPeriode.SelectedValue = periode;
            }
            else
            {
                cmbJaar.SelectedValue = found.iJaar;
                cmbPeriode.SelectedValue = found.iMaand;
            }
        }

        private void PreviousPage_CanExecute(object sender, CanExecuteRoutedEventArgs e)
        {
            // Enabled only while BalansPerioden reports an earlier stored period.
            e.CanExecute = BalansPerioden.HasPrevious();
        }

        private void PreviousPage_Executed(object sender, ExecutedRoutedEventArgs e)
        {
            BalancePeriode itm = BalansPerioden.Previous();
            if (itm == null)
                return;

            GotoPeriode(itm.iJaar, itm.iMaand);
        }

        /// <summary>
        /// Shows the postings for the selected balance item's JournalCode in ViewJournaalPost. If
        /// that dialog asks for journal entries, it then opens Boekingen and refreshes the balance
        /// afterwards.
        /// </summary>
        private void ToonRekeningnummerMutaties()
        {
            if (BalanceItem == null)
                return;

            string code = BalanceItem.JournalCode;
            string description = BalanceItem.Description;

            // Boekingen in deze rekening.
            dtTmpBalance = dtBalance.Copy();
            // Works on a copy of dtBalance, so the filter and sort here leave the main table's
            // view as it is. Only rows with a Herrub or Journaal value count as postings.
            dtTmpBalance.DefaultView.RowFilter = "JournalCode = '" + code + "' AND ( Herrub IS NOT NULL OR Journaal IS NOT NULL )";
            if (rbFiscaal.IsChecked.GetValueOrDefault())
            {
                // Fiscaal rows are added within the same JournalCode.
                dtTmpBalance.DefaultView.RowFilter = "JournalCode = '" + code + "' AND ( Herrub IS NOT NULL OR Journaal IS NOT NULL OR Fiscaal IS NOT NULL )";
            }
            // Sorts by Code and then by Priority, so rows with the same Code appear in Priority
            // order.
            dtTmpBalance.DefaultView.Sort = "Code Asc, Priority Asc";

            // Counts only the rows that pass the filter. With one row or none there is nothing
            // beyond the account itself to list, so the copy is disposed and nothing opens.
            if (dtTmpBalance.DefaultView.Count <= 1)
            {
                dtTmpBalance.Dispose();
                return;
            }

            DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            if (selRow == null || drJaar == null || drPeriode == null)
            {
                return;
            }

            TabItem tiTabblad = tbMain.SelectedItem as TabItem;
            String RBE = "R";
            String lang = drSettings["LanguageID"].ToString();
            if (tiTabblad == tabBudget)
            {
                RBE = "B";
            }
            if (tiTabblad == tabEstimated)
            {
                RBE = "E";
            }
            // The arguments match the ones used by btnManual_Click, plus "-u" with
            // globalGebruiker, which makes 12 entries.
            String[] sArgs = new string[] {"-c", selRow["RelatieID"].ToString(),
                                           "-y", drJaar["Jaar"].ToString(),
                                           "-p", drPeriode["Periode"].ToString(),
                                           "-r", RBE,
                                           "-l", lang,
                                           "-u", globalGebruiker.ToString()
                                          };

            BRANODEX.ViewJournaalPost frmViewJournaalPost = new BRANODEX.ViewJournaalPost(header.SubTitle, lblJaarPeriode.Content.ToString(), code, description, dtTmpBalance, sArgs);

            // Passes the block flag for real figures to the dialog.
            frmViewJournaalPost.periodeGeblokkeerd = bPeriodeGeblokkeerdReal;
            frmViewJournaalPost.Owner = this;
            frmViewJournaalPost.startJournaalposten = false;
            frmViewJournaalPost.bShowFiscaal = rbFiscaal.IsChecked.Value;
            this.Opacity = 0.8;
            frmViewJournaalPost.ShowDialog();

            // The dialog sets startJournaalposten to ask for the journal-entry form after it
            // closes, which is why the field is cleared before ShowDialog.
            if (frmViewJournaalPost.startJournaalposten)
            {
                Boekingen FrmBoekingen;
                // When the dialog's _args has a non-empty entry at index 13, the slot that follows
                // "-i" in the layout built by EditJournaalPosten, that value is passed to
                // Boekingen as a fourth argument.
                if (frmViewJournaalPost._args[13].Length > 0)
                {
                    FrmBoekingen = new Boekingen(MC.Null2Int(selRow["RelatieID"],0),
                                                 MC.Null2Int(drJaar["Jaar"],0),
                                                 MC.Null2Int(drPeriode["Periode"],0),
                                                 frmViewJournaalPost._args[13]);
                }
                else
                {
                    FrmBoekingen = new Boekingen(MC.Null2Int(selRow["RelatieID"],0),
                                                 MC.Null2Int(drJaar["Jaar"],0),
                                                 MC.Null2Int(drPeriode["Periode"],0));

                }
                FrmBoekingen.Owner = this;
                FrmBoekingen.ShowDialog();

                // Boekingen Balanceboek ververst bij terugspringen.
                RefreshPrintDataTable();
                // The print table is refreshed before SelecteerBalans, so both show the bookings
                // made in the form.
                SelecteerBalans();
            }

            this.Opacity = 1;

            return;
        }

        private void EditJournaalPosten()
        {
            // Passes the selected item's Code, or null when no item is selected, in which case no
            // "-i" filter is added.
            EditJournaalPosten(BalanceItem?.Code);
        }

        /// <summary>
        /// Opens Boekingen for the selected company, year and period, with the block flag for real
        /// figures, and reloads the balance once the form closes.
        /// </summary>
        private void EditJournaalPosten(string sCode)
        {
            DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            if (selRow == null || drJaar == null || drPeriode == null)
            {
                return;
            }

            TabItem tiTabblad = tbMain.SelectedItem as TabItem;
            String RBE = "R";
            String lang = drSettings["LanguageID"].ToString();
            if (tiTabblad == tabBudget)
            {
                RBE = "B";
            }
            if (tiTabblad == tabEstimated)
            {
                RBE = "E";
            }
            String[] sArgs = new string[] {"-c", selRow["RelatieID"].ToString(),
                                           "-y", drJaar["Jaar"].ToString(),
                                           "-p", drPeriode["Periode"].ToString(),
                                           "-r", RBE,
                                           "-l", lang,
                                           "-u", globalGebruiker.ToString()
                                          };

            // Filter meegeven, indien gevraagd.
            if (sCode != null)
            {
                // Grows the 12-entry argument array to 14, keeping the existing entries, so that
                // slots 12 and 13 can hold "-i" and the code.
                Array.Resize(ref sArgs, 14);
                sArgs[12] = "-i";
                sArgs[13] = sCode;
            }
            this.Opacity = 0.8;
            // Jaar is unboxed as double and then cast, for the same reason as in btnManual_Click.
            Boekingen FrmBoekingen = new Boekingen((int)selRow["RelatieID"], (int)(double)drJaar["Jaar"], (int)drPeriode["Periode"]);
            FrmBoekingen.IsBlocked = bPeriodeGeblokkeerdReal;
            FrmBoekingen.Owner = this;
            FrmBoekingen.ShowDialog();

            // Boekingen Balanceboek ververst bij terugspringen.
            RefreshPrintDataTable();
            SelecteerBalans();
            this.Opacity = 1;
            return;
        }

    /// <summary>
    /// Keeps SelectiePanel at least 35 units narrower than the window once it has become wider. For
    /// example, a 500-wide panel in a 400-wide window becomes 365. A window narrower than 35 sets
    /// the panel width to 0, and the panel is never widened here.
    /// </summary>
    private void Balans_SizeChanged(object sender, SizeChangedEventArgs e)
    {
        if (SelectiePanel.Width > this.Width)
        {
            if (this.Width >= 35)
            {
                SelectiePanel.Width = this.Width - 35;
            }
            else
            {
                SelectiePanel.Width = 0;
            }
        }
    }

    /// <summary>
    /// Only an administrator (beheerder) can open the administration form. After it closes,
    /// everything that depends on its settings is reloaded: the balance layout, the financial data
    /// formats, the currency combo and the period combos.
    /// </summary>
    private void OpenBeheer()
    {
        if (!beheerder)
        {
            return;
        }

        FenriRaTordeLixBeheer.frmMain FrmBeheerder = new FenriRaTordeLixBeheer.frmMain(true,0);
        this.Opacity = 0.8;
        FrmBeheerder.ShowDialog();

        // Beheerder heeft kolombreedtes opgeslagen
        SelecteerBalans();
        cmbFDF.DataContext = _formats = LoadFinancialDataFormats();

        // combobox met valuta vullen.
        dtCurrency.Clear();
        string sql;
        // A null language becomes an empty string, and each apostrophe is doubled so that it stays
        // literal inside the SQL string. Symbol shows the code and the name joined by " - ", while
        // ID holds the bare code.
        sql = "SELECT distinct Code as ID, Code + ' - ' + CurrencyName AS Symbol " +
                "FROM tblCurrency as c, bb_CurrencyDescription as d " +
                "WHERE c.Code = d.CurrencyID " +
                "And LanguageID = '" + (language ?? "").Replace("'", "''") + "' " +
                "ORDER BY Code";
        DB.GetData(sql, dtCurrency);
        cmbValuta.DataContext = dtCurrency;
        cmbValuta.DisplayMemberPath = "Symbol";
        cmbValuta.SelectedValuePath = "ID";

        // copieeer/verplaats perioden
        FillPeriodeCombos();
        this.Opacity = 1;
        }

    /// <summary>
    /// Loads every row of bb_FDF, then lets the settings service add the audit-file format and
    /// webservice entries to the same table.
    /// </summary>
    private DataTable LoadFinancialDataFormats()
    {
        DataTable dt = new DataTable();
        DB.GetData("SELECT * FROM bb_FDF", dt);

        PmCn.GetSettingsService.AddFinancialAuditFileFormat(dt);
        PmCn.GetSettingsService.AddFdfWebservices(dt);

        // sort the fiscal data definitions
        dt.DefaultView.Sort = "FDFName Asc";

        // The sort applies only to DefaultView, so bound controls list the formats by FDFName
        // while the order of the Rows collection stays unchanged.
        return dt;
    }

    /// <summary>
    /// Colours a context-menu item and its three labels with one brush and font weight. The labels
    /// are looked up by name for the items named mnucopy and mnuwijzig, with the name compared in
    /// lower case.
    /// </summary>
    private void SetColorOfControls(object control, Type type, Brush brush, FontWeight weight)
    {
        if(!(control is MenuItem))
        {
            return;
        }

        Label lblKnop = null;
        Label lblPer = null;
        Label lblJaar = null;

        if((control as MenuItem).Name.ToLower() == "mnucopy" && (FrameworkElement)control != null)
        {
            lblKnop = (Label)(MC.FindByName("lblMnuCopyKnop", (FrameworkElement)control));
            lblPer = (Label)(MC.FindByName("lblMnuCopyPeriode", (FrameworkElement)control));
            lblJaar = (Label)(MC.FindByName("lblMnuCopyJaar", (FrameworkElement)control));
        }

        if ((control as MenuItem).Name.ToLower() == "mnuwijzig" && (FrameworkElement)control != null)
        {
            lblKnop = (Label)(MC.FindByName("lblMnuWijzigKnop", (FrameworkElement)control));
            lblPer = (Label)(MC.FindByName("lblMnuWijzigPeriode", (FrameworkElement)control));
            lblJaar = (Label)(MC.FindByName("lblMnuWijzigJaar", (FrameworkElement)control));
        }

        ((control as MenuItem)).Foreground = brush;
        lblKnop.Foreground = brush;
        lblPer.Foreground = brush;
        lblJaar.Foreground = brush;

        ((control as MenuItem)).FontWeight = weight;
        lblKnop.FontWeight = weight;
        lblPer.FontWeight = weight;
        lblJaar.FontWeight = weight;
    }

    // De submenuutje's in het contectmenu reageren niet op click, maar op het einde van de Enter/Leave.
    // Als de mouse van de MenuItem af komt zetten we de kleuren weer terug.
    private void MenuItem_MouseEnter(object sender, MouseEventArgs e)
    {
        // Forgets the year and period combos remembered by the drop-down handlers whenever the
        // pointer enters a menu item.
        cbJ = null;
        cbP = null;
        SetColorOfControls(sender, typeof(Label), Brushes.White, FontWeights.Bold);
    }

    private void MenuItem_MouseLeave(object sender, MouseEventArgs e)
    {
        MenuItem mnu = sender as MenuItem;
        if(mnu != null)
        {
            // Puts the item back to the default brush and normal weight; SetColorOfControls then
            // does the same for its labels.
            mnu.Foreground = foreground;
            mnu.FontWeight = FontWeights.Normal;
        }

        SetColorOfControls(sender, typeof(Label), foreground, FontWeights.Normal);
    }

    /// <summary>
    /// Handles both the copy button and the move button, telling them apart by the sender's name.
    /// Both take the period selected in the main combos as the source and the context-menu combos
    /// as the target. The target's rows are cleared after confirmation, and then the rows are
    /// inserted (copy) or updated (move).
    /// </summary>
    private void btnMnuWijzig_Click(object sender, RoutedEventArgs e)
    {
        DataRow drAJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
        DataRow drAPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);
        bool bCopy = false;

        // A button named "btnMnuCopieer" copies with the copy combos, and any other button moves
        // with the change combos.
        if((sender as Button).Name == "btnMnuCopieer")
        {
            bCopy = true;
            this.cbJ = cbJCopy;
            this.cbP = cbPCopy;
        }
        else
        {
            cbJ = cbJWijzig;
            cbP = cbPWijzig;
        }

        TabItem tiTabblad = tbMain.SelectedItem as TabItem;
        String RBE = "R";

        if (tiTabblad == tabBudget)
        {
            RBE = "B";
        }
        if (tiTabblad == tabEstimated)
        {
            RBE = "E";
        }

        if (selRow == null || drAJaar == null || drAPeriode == null || cbJ == null || cbP == null ||
            cbJ.SelectedItem == null || cbP.SelectedItem == null)
        {
            return;
        }

        // Only a move is refused for a blocked period, using the block flag of the current tab's
        // code. Copying is allowed from a blocked period.
        if(!bCopy)
        {
            if( (RBE == "R" && bPeriodeGeblokkeerdReal) ||
                (RBE == "B" && bPeriodeGeblokkeerdBudget) ||
                (RBE == "E" && bPeriodeGeblokkeerdEstimated)
                )
            {
                BRANODEX.CompositeControls.Show.Dialog.Error("Deze periode is geblokkeerd. Kan niet meer aangepast worden.", this);
                return;
            }
        }

        BalancePeriode huidige = new BalancePeriode();
        // Convert.ToInt32 accepts the double stored in the Jaar column, so no unboxing is needed
        // here.
        huidige.iJaar = Convert.ToInt32(drAJaar["Jaar"]);
        huidige.iMaand = Convert.ToInt32(drAPeriode["Periode"]);

        BalancePeriode doel = new BalancePeriode();
        // The target values are parsed from the ComboBoxItem text built by the drop-down handlers,
        // for example "0012" from mnuJaar_DropDownOpened or "12" from mnuPeriode_DropDownOpened.
        doel.iJaar = Convert.ToInt32((cbJ.SelectedItem as ComboBoxItem).Content.ToString());
        doel.iMaand = Convert.ToInt32((cbP.SelectedItem as ComboBoxItem).Content.ToString());

        string sql = "RBE = '" + RBE + "'"
                + " AND CompanyID = " + selRow["RelatieID"].ToString()
                + " AND Year = " + (cbJ.SelectedItem as ComboBoxItem).Content.ToString()
                + " AND Period = " + (cbP.SelectedItem as ComboBoxItem).Content.ToString();
        // When the lookup on bb_balance for the target company, year, period and code converts to
        // a number above zero, the target already holds data, and the user has to agree to
        // overwrite it.
        if (Convert.ToInt32(DB.GetValue("Period", "bb_balance", sql, 0)) > 0)
        {
            MessageBoxResult dr = BRANODEX.CompositeControls.Show.Dialog.Question("Deze periode bestaat al. Overschrijven?", MessageBoxButton.YesNo, this);

            // Declining the overwrite stops the operation.
            if (dr == MessageBoxResult.OK || dr == MessageBoxResult.Yes)
            {
                // Overschrijven eerst de periode opruimen.
                Hashtable htBalanceDel = new Hashtable();
                // Deletes the target's rows for the same company, year, period and code, so the
                // copy or move does not end up beside the old rows.
                htBalanceDel.Add("CompanyID", MC.Null2Int(selRow["RelatieID"], 0));
                htBalanceDel.Add("Year", doel.iJaar);
                htBalanceDel.Add("RBE", RBE);
                htBalanceDel.Add("Period", doel.iMaand);
                DB.DeleteRecords("bb_balance", htBalanceDel);
            }
            else
            {
                return;
            }
        }

        if (bCopy)
        {
            // kopieeren
            StringBuilder sbSQLbalance = new StringBuilder();
            // Copies the source period's rows in a single INSERT ... SELECT, with {0} and {1}
            // replacing Year and Period by the target values and every other listed column copied
            // unchanged. For example, copying period 3 to period 4 duplicates each Period 3 row as
            // a Period 4 row, and the Period 3 rows stay.
            sbSQLbalance.AppendFormat("INSERT INTO bb_balance " +
                                        "(JournalCode," +
                                        " Year," +
                                        "Period," +
                                        "Amount," +
                                        "CurrencyValue," +
                                        "RBE," +
                                        "CompanyID," +
                                        "Priority," +
                                        "Remark," +
                                        "Code, " +
                                        "Visited, " +
                                        "Recat," +
                                        "UserID, " +
                                        "TimeStamp, " +
                                        "JournaalpostVolgnummer) " +
                                        "SELECT " +
                                        "JournalCode, " +
                                        "{0}, " +
                                        "{1}, " +
                                        "Amount, " +
                                        "CurrencyValue, " +
                                        "RBE, " +
                                        "CompanyID, " +
                                        "Priority, " +
                                        "Remark, " +
                                        "Code, " +
                                        "Visited, " +
                                        "Recat, " +
                                        "UserID, " +
                                        "TimeStamp, " +
                                        "JournaalpostVolgnummer " +
                                        "FROM bb_balance " +
                                        "WHERE CompanyID = {2} " +
                                        "AND Year = {3} " +
                                        "AND Period = {4} " +
                                        "AND RBE = '{5}'",
                                            doel.iJaar, doel.iMaand,
                                            selRow["RelatieID"].ToString(),
                                            huidige.iJaar, huidige.iMaand, RBE);

            DB.ExecSQL(sbSQLbalance.ToString());
            // The result is judged only by DB.ErrorCount after the statement. The success message
            // depends on whether the real tab is selected.
            if (DB.ErrorCount > 0)
            {
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden. De balans is niet gekopieerd." + Environment.NewLine + Environment.NewLine + DB.GetErrorMessages(false), this);
            }
            else if (tabReal.IsSelected)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information("De saldibalans is gekopieerd.", this);
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Information("De budgetten zijn gekopieerd.", this);
            }
        }
        else
        {
            // verplaatsen
            // Bestemming opruimen.
            Hashtable htBalanceDel = new Hashtable();
            // Holds only the target year and period, while htBalanceChange holds the source
            // company, year, code and period. Both tables go to each UpdateRecords call below.
            htBalanceDel.Add("Year", doel.iJaar);
            htBalanceDel.Add("Period", doel.iMaand);

            // wijzigen
            Hashtable htBalanceChange = new Hashtable();
            htBalanceChange.Add("CompanyID", selRow["RelatieID"].ToString());
            htBalanceChange.Add("Year", huidige.iJaar);
            htBalanceChange.Add("RBE", RBE);
            htBalanceChange.Add("Period", huidige.iMaand);

            // Updates bb_balance, then bb_leadsheet, then bb_leadsheet_documents, each step
            // running only when the one before left ErrorCount at zero. The error message names
            // the first table that failed.
            DB.UpdateRecords("bb_balance", htBalanceDel, htBalanceChange);
            if (DB.ErrorCount == 0)
            {
                DB.UpdateRecords("bb_leadsheet", htBalanceDel, htBalanceChange);
                if (DB.ErrorCount == 0)
                {
                    // update the leadsheet attachment record
                    DB.UpdateRecords("bb_leadsheet_documents", htBalanceDel, htBalanceChange);
                    if(DB.ErrorCount > 0)
                    {
                        BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden. De leadsheet documenten bij de balans zijn niet verplaatst." + Environment.NewLine + Environment.NewLine + DB.GetErrorMessages(false), this);
                    }
                    else
                    {
                        BRANODEX.CompositeControls.Show.Dialog.Information("De saldibalans is Verplaatst.", this);
                    }
                }
                else
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden. De leadsheets bij de balans zijn niet verplaatst." + Environment.NewLine + Environment.NewLine + DB.GetErrorMessages(false), this);
                }
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden. De Balans is niet verplaatst." + Environment.NewLine + Environment.NewLine + DB.GetErrorMessages(false), this);
            }

            // Oude periode opruimen.
            BalansPerioden.Delete(huidige.iJaar, huidige.iMaand);
        }

        // Nieuwe periode toevoegen aan collectie
        BalansPerioden.Add(doel.iJaar, doel.iMaand);
        FillPeriodeCombos();

        // Combo's leeg maken.
        cbJ.SelectedIndex = -1;
        // Clears the context-menu combos so the next copy or move starts with no target chosen.
        cbP.SelectedIndex = -1;

        // Hoop zat naar de nieuwe/gewijzigde periode
        GotoPeriode(doel.iJaar, doel.iMaand);

        return;
    }

    /// <summary>
    /// Rebuilds the period list each time it opens and remembers the combo as cbP. The list counts
    /// down from the company's AantalPerioden to 1, so 12 gives "12" through "1". It stays empty
    /// when no company is selected or dtBalance has no rows.
    /// </summary>
    private void mnuPeriode_DropDownOpened(object sender, EventArgs e)
    {
        ComboBox cb = sender as ComboBox;
        cbP = cb;
        cb.Items.Clear();

        if (selRow == null || dtBalance.Rows.Count <= 0)
        {
            return;
        }

        for (int i = Convert.ToInt32(selRow["AantalPerioden"]); i > 0; i--)
        {
            ComboBoxItem cbItem = new ComboBoxItem();
            cbItem.Content = i.ToString("#0");
            cb.Items.Add(cbItem);
        }
    }
    /// <summary>
    /// Rebuilds the year list each time it opens and remembers the combo as cbJ. It holds 12
    /// four-digit years, from two years after the current year down to nine years before it. The
    /// year ten back is excluded because the loop requires i to be greater than Year - 10.
    /// </summary>
    private void mnuJaar_DropDownOpened(object sender, EventArgs eventArgs)
    {
        ComboBox cb = sender as ComboBox;
        cbJ = cb;
        cb.Items.Clear();

        if (selRow == null || dtBalance.Rows.Count <= 0)
        {
            return;
        }

        for (int i = DateTime.Today.Year + 2; i > DateTime.Today.Year - 10; i--)
        {
            ComboBoxItem cbItem = new ComboBoxItem
            {
                Content = i.ToString("0000"),
            };

            cb.Items.Add(cbItem);
        }
    }

    /// <summary>
    /// Deletes the data of the selected period for the current tab after confirmation. Nothing is
    /// done while the blocked image is visible.
    /// </summary>
    private void mnuVerwijder_Click(object sender, RoutedEventArgs e)
    {
        if (imgBlocked.Visibility == Visibility.Visible)
        {
            return;
        }

        DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
        DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);

        if (selRow == null || drJaar == null || drPeriode == null)
        {
            return;
        }

        // Periode verwijderen
        TabItem tiTabblad = tbMain.SelectedItem as TabItem;
        String RBE = "R";

        if (tiTabblad == tabBudget)
        {
            RBE = "B";
        }
        if (tiTabblad == tabEstimated)
        {
            RBE = "E";
        }

        BalancePeriode balPeriod = new BalancePeriode();
        balPeriod.iJaar = Convert.ToInt32(drJaar["Jaar"].ToString());
        balPeriod.iMaand = Convert.ToInt32(drPeriode["Periode"].ToString());

        string sql = "RBE = '" + RBE + "'"
                + " AND CompanyID = " + selRow["RelatieID"].ToString()
                + " AND Year = " + balPeriod.iJaar.ToString()
                + " AND Period = " + balPeriod.iMaand.ToString();
        // Only when stored rows exist for this company, year, period and code is the user asked
        // anything; otherwise the code goes straight to the refresh at the end.
        if (Convert.ToInt32(DB.GetValue("Period", "bb_balance", sql)) > 0)
        {
            if (tabReal.IsSelected)
            {
                MessageBoxResult dr = BRANODEX.CompositeControls.Show.Dialog.Question("Deze periode verwijderen?" + Environment.NewLine + "De bijbehorende leadsheets worden ook verwijderd en de gekoppelde documenten worden ontkoppeld.", MessageBoxButton.YesNo, this);
                if (dr == MessageBoxResult.OK || dr == MessageBoxResult.Yes)
                {
                    Hashtable htTransactions = new Hashtable();
                    htTransactions.Add("CompanyID", selRow["RelatieID"].ToString());
                    htTransactions.Add("Year", balPeriod.iJaar);
                    htTransactions.Add("Period", balPeriod.iMaand);
                    // Deletes the transactions with company, year and period only. RBE is added to
                    // the same key table afterwards, so the three deletes that follow also match
                    // on the tab's code.
                    DB.DeleteRecords("bb_transactions", htTransactions);

                    htTransactions.Add("RBE", RBE);
                    DB.DeleteRecords("bb_balance", htTransactions);
                    DB.DeleteRecords("bb_leadsheet", htTransactions);
                    DB.DeleteRecords("bb_leadsheet_documents", htTransactions);

                    BalansPerioden.Delete(balPeriod.iJaar, balPeriod.iMaand);

                    // Writes the year and period text into each combo row's Bestaat column once
                    // the real data is gone.
                    drJaar["Bestaat"] = drJaar["Jaar"].ToString();
                    drPeriode["Bestaat"] = drPeriode["Periode"].ToString();
                }
            }
            else
            {
                MessageBoxResult dr = BRANODEX.CompositeControls.Show.Dialog.Question("De budgetten uit deze periode verwijderen?", MessageBoxButton.YesNo, this);
                if (dr == MessageBoxResult.OK || dr == MessageBoxResult.Yes)
                {
                    // On the budget and estimated tabs only bb_balance rows with the tab's code
                    // are deleted, and the period stays in BalansPerioden.
                    Hashtable htBalance = new Hashtable();
                    htBalance.Add("CompanyID", selRow["RelatieID"].ToString());
                    htBalance.Add("Year", balPeriod.iJaar);
                    htBalance.Add("Period", balPeriod.iMaand);
                    htBalance.Add("RBE", RBE);

                    DB.DeleteRecords("bb_balance", htBalance);
                }
            }
        }
        // Runs whatever the outcome, so the combos and the balance view are rebuilt even when
        // nothing was deleted.
        FillPeriodeCombos();
        SelecteerBalans();
    }

    /// <summary>
    /// Converts a calendar year and month, passed by ref, into a bookkeeping year and period, given
    /// the number of periods per year and the period in which the bookkeeping year starts. Periode
    /// is used as a month in the DateTime constructor, so it must be 1 to 12 or the constructor
    /// throws ArgumentOutOfRangeException.
    /// </summary>
    private void AdaptPeriod(int AantalPerioden, int BoekhoudPeriode, ref int Jaar, ref int Periode)
    {
        DateTime dt = new DateTime(Jaar, Periode, 1);
        dt = dt.AddMonths(1);
        // Takes the last day of the month: the first day plus one month minus one day.
        DateTime EinddatumPeriode = dt.AddDays(-1);
        int iPeriode = Periode;
        int iJaar = Jaar;
        int rest = 0;

        if (AantalPerioden == 13)
        {
            // With 13 periods, the period is the value MC.GetWeekOfYear returns for that last day,
            // divided by 4 with the remainder dropped. For example, week 22 gives period 5.
            iPeriode = Math.DivRem(MC.GetWeekOfYear(EinddatumPeriode), 4, out rest);
        }
        else
        {
            iPeriode = EinddatumPeriode.Month;
        }

        // Bij een gebroken boekjaar zijn de perioden anders.
        if (BoekhoudPeriode != 1)
        {
            // Als in de qry de periode binnen bereik ligt, dan ook rekenen.
            iPeriode = (((iPeriode + AantalPerioden) - BoekhoudPeriode) % AantalPerioden) + 1;

            // Jaar ronder, als gevraagde periode groter is dan de periode uit tblBoekjaar.
            // Let op! formule is anders dan bij periodes tellen per week.
            if (Periode >= BoekhoudPeriode)
            {
                iJaar++;
            }
        }

        // Caps the period at the number of periods per year, for example when a 53rd week would
        // give a value above 13.
        if (iPeriode > AantalPerioden)
        {
            iPeriode = AantalPerioden;
        }

        Periode = iPeriode;
        Jaar = iJaar;

        return;
    }

    /// <summary>
    /// Returns whether importing cumulative figures for the given period should go ahead. Periods
    /// before the current one pass without a question, while the current period or a later one
    /// needs the user's consent.
    /// </summary>
    private bool CheckPeriod(int AantalPerioden, int BoekhoudPeriode, int Jaar, int Periode)
    {
        string msg = "";
        string gebrok = "";
        if (BoekhoudPeriode > 1)
        {
            // This note is appended to the question only when the start period is above 1.
            gebrok = gebrok + Environment.NewLine + Environment.NewLine + "LET OP: Hier is rekening gehouden met gebroken boekjaren.";
        }

        // Huidige maand/jaar bepalen en omrekenen, mn binnen de 13 perioden.
        int iJaarNu = DateTime.Today.Year;
        int iPeriodeNu = DateTime.Today.Month;
        // Converts today's calendar year and month the same way as the requested period, so that
        // both sides of the comparison use the same bookkeeping periods.
        AdaptPeriod(AantalPerioden, BoekhoudPeriode, ref iJaarNu, ref iPeriodeNu);

        // Mocht het jaar of de periode in de toekomst liggen, dan vragen om altijd aktief te zijn.
        if (((Jaar * 100) + Periode) > ((iJaarNu * 100) + iPeriodeNu))
        {
            msg = "De gevraagde periode ligt in de toekomst, wilt u de cumulatieve cijfers toch importeren?" + gebrok;
        }
        else if (((Jaar * 100) + Periode) == ((iJaarNu * 100) + iPeriodeNu))
        {
            msg = "De gevraagde periode is nog niet voorbij en/of er zijn geen boekingen ingevoerd, wilt u de cumulatieve cijfers toch importeren?" + gebrok;
        }

        if (msg.Length > 0)
        {
            // Only an OK result counts as consent; any other answer returns false.
            if (BRANODEX.CompositeControls.Show.Dialog.Question(msg,this) == MessageBoxResult.OK)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        return true;
    }
}
}
