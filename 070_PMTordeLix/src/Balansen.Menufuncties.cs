/*
 * Window commands for the Balansen form: each Can handler enables a menu command, and each Execute
 * handler either does the work itself or forwards to a click handler. Most handlers require a
 * selected client in selRow plus a selected year and period row from cmbJaar and cmbPeriode.
 * ImporteerBalans_Click is the main path. It either copies a budget from another period in
 * bb_balance with SQL, or picks an FDF macro or connector, optionally fetches a SnelStart audit
 * file on a worker thread, and hands off to bbLin.ImportData. ExecuteStartReport opens an Excel
 * template and starts a macro with balance periods. ExecuteSaveEigenSchappen writes client
 * settings back to Klanten.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Odbc;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Input;
using System.Windows.Controls;
using BRANODEX;
using static BRANODEX.BBLib;
using static BRANODEX.CompositeControls.Show;
using BRANODEX.Configuration;
using Excel = Microsoft.Office.Interop.Excel;
using System.Threading.Tasks;
using BRANODEX.CompositeControls;
using BRANODEX.Connect.SnelStart;
using BRANODEX.Connect.AppLogic;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.Connect.SnelStart.UI;
using BRANODEX.Connect;
using BRANODEX.Connect.UI;

namespace PM_TordeLix
{
	public partial class Balansen : Window, INotifyPropertyChanged
    {
        //Instellingen voor PM-Report
        private void ExecuteStartReport(object sender, ExecutedRoutedEventArgs e)
        {
            // Stop when no client, year or period is selected, because every value below is read
            // from these three rows.
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) return;
            int iRelatieId = (int)selRow["RelatieID"];
            // Per-client template path; an empty result forces the file dialog below.
            string sPath = GetReportSjabloonKlant(iRelatieId);

            // A command parameter of "False" always asks for a template, even when the client
            // already has one.
            if (((string)e.Parameter == "False" || String.IsNullOrWhiteSpace(sPath)))
            {
                BRANODEX.Configuration.Setter mySetting = new BRANODEX.Configuration.Setter(ConfigLevel.User, "General", "General", "PmReportSjabloon");
                string savedPath = ConfigService.Current.GetVariable<string>(mySetting, "");
                // Folder fallback chain: the user's saved folder, then ConfigService.ReportPath,
                // then the Personal special folder. Each step applies only when the previous one
                // is empty or no longer exists on disk.
                if (string.IsNullOrWhiteSpace(savedPath) || !Directory.Exists(savedPath))  // geen eigen pad opgenomen, neem dan standaard pad
                {
                    savedPath = ConfigService.Current.ReportPath;
                    if (string.IsNullOrWhiteSpace(savedPath) || !Directory.Exists(savedPath)) // standaard pad bestaat niet meer, neem dan voor de zekerheid de user/personal directory
                        savedPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal);
                }

                // Cancelling the dialog ends the command without starting Excel.
                if (Dialog.SelectFileDialog(savedPath, null, mySetting) == MessageBoxResult.OK)
                {
                    sPath = Dialog.File;
                    // The chosen file is saved as this client's template, so the next start goes
                    // straight to Excel.
                    SetReportSjabloonKlant(iRelatieId, sPath);
                    // The user is only asked about a default template while none is configured.
                    if (ConfigService.Current.PmReportSjabloon == null && 
                        Dialog.Question($"Er is nog geen standaard PM-Report sjabloon ingesteld voor de jaarrekeningen.{Environment.NewLine}{Environment.NewLine}Het standaard sjabloon wordt gebruikt als er geen klantspecifiek sjabloon bij een klant bekent is. Nu kunt u het standaard PM-Report sjabloon nu instellen. Als u het nu insteld wordt deze vraag niet meer gesteld.{Environment.NewLine}{Environment.NewLine}Wilt u het huidig gekozen sjabloon instellen als het standaard PM-Report sjabloon?", 
                        MessageBoxButton.YesNo, this) == MessageBoxResult.OK)
                    {
                        ConfigService.Current.PmReportSjabloon = sPath; // stel dit bestand in als standaard jaarrekeningsjabloon
                    }
                }
                else
                    return;
            }

            // Jaar is unboxed as double before it is converted, so the row must hold a double;
            // unboxing straight to int would throw.
            int iCurrentJaar = (int)(double)jaarRow["Jaar"];
            int iCurrentPeriode = (int)periodeRow["Periode"];
            int iVorigJaar = iCurrentJaar - 1;
            int iVijfJarenGeledenJaar = iCurrentJaar - 2;
            // Highest period stored for the client in the previous year; Null2Int turns a missing
            // maximum into 0, which marks "no balance".
            int iVorigPeriode = MC.Null2Int( DB.GetMax("Period", "bb_balance", $"CompanyID = {iRelatieId} AND Year = {iVorigJaar}"), 0);
            int iVijfJarenGeledenPeriode = MC.Null2Int(DB.GetMax("Period", "bb_balance", $"CompanyID = {iRelatieId} AND Year = {iVijfJarenGeledenJaar}"), 0);

            //before doing anything check if previous and/or five years ago balances exist
            if (iVorigPeriode == 0)
            {
                iVorigJaar = 0;
                iVijfJarenGeledenPeriode = 0;
            }
            if (iVijfJarenGeledenPeriode == 0)
            {
                iVijfJarenGeledenJaar = 0;
            }

            // Busy cursor while Excel loads; it is reset after the try/catch on both the success
            // and the error path.
            Mouse.OverrideCursor = Cursors.AppStarting;

            // Semicolon-separated macro argument; the second field is always empty, and missing
            // years or periods stay empty. Example: client 42, 2023 period 12, 2022 up to period
            // 12, nothing in 2021 gives "42;;2023;12;2022;12;;". Without 2022 data it becomes
            // "42;;2023;12;;;;".
            string sargs = $"{iRelatieId};{""};{iCurrentJaar};{iCurrentPeriode};" +
                            (iVorigJaar == 0 ? "" : iVorigJaar.ToString()) + ";" +
                            (iVorigPeriode == 0 ? "" : iVorigPeriode.ToString()) + ";" +
                            (iVijfJarenGeledenJaar == 0 ? "" : iVijfJarenGeledenJaar.ToString()) + ";" +
                            (iVijfJarenGeledenPeriode == 0 ? "" : iVijfJarenGeledenPeriode.ToString());
            // Creates the COM object registered under this CLSID and casts it to
            // Excel.Application.
            Type oExlClass = Type.GetTypeFromCLSID(new Guid("00024500-0000-0000-C000-000000000046"));
            Excel.Application oAppl = (Excel.Application)Activator.CreateInstance(oExlClass);
            try
            {
                // Adding a workbook with a file name creates a new workbook based on that template
                // file.
                oAppl.Workbooks.Add(sPath);
                // The macro runs before the application is made visible.
                RunMacro(oAppl, new object[] { "OnStartGenerateAndPrint", sargs });
                oAppl.Visible = true;
                MC.SetWindowState("Excel", BRANODEX.Miscelaneous.WindowState.Minimized);
            }
            catch (Exception ex)
            {
                // Quit can throw a COMException when Excel has already gone. That exception is
                // swallowed so the COM release and the error dialog still run.
                try { oAppl.DisplayAlerts = false; oAppl.Quit(); } catch (COMException) { }
                Marshal.ReleaseComObject(oAppl);
                Dialog.Error($"Er is een fout opgetreden bij het gebruik van PM-Report.", ex.ToString(), this);
            }
            Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Late-bound call of the Excel Application Run method. The first array element is the
        /// macro name, and any further elements are passed to the macro as arguments.
        /// </summary>
        private void RunMacro(object oApp, object[] oRunArgs)
        {
            oApp.GetType().InvokeMember("Run",
            BindingFlags.Default | BindingFlags.InvokeMethod,
                             null,
                             oApp,
                             oRunArgs);
        }

        private void CanInstellingenBudget(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = selRow != null;
        }

        private void ExecuteInstellingenBudget(object sender, ExecutedRoutedEventArgs e)
        {
            // The window is dimmed to 0.8 opacity while the modal settings dialog is open and
            // restored when it closes.
            KopieerSettings dlg = new KopieerSettings((int)selRow["RelatieID"]);
            Opacity = 0.8;
            dlg.ShowDialog();
            Opacity = 1;
        }

        private void CanKopieerBudget(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) e.CanExecute = false;

        }

        private void ExecuteKopieerBudget(object sender, ExecutedRoutedEventArgs e)
        {
            // Both lists are cleared before refilling, so running the command again does not add
            // duplicates.
            cmbRealPeriode.Items.Clear();
            // Distinct real (RBE 'R') periods, newest first, as "Year - Period" strings; the query
            // below does the same for budget ('B') periods.
            using (OdbcDataReader dr = DB.GetReader($"SELECT DISTINCT Year, Period FROM bb_balance WHERE companyid = {selRow["RelatieID"]} AND RBE = 'R' ORDER BY Year DESC, Period DESC"))
            {
                while (dr.Read())
                {
                    cmbRealPeriode.Items.Add(dr.GetInt32(dr.GetOrdinal("Year")).ToString() + " - " + dr.GetInt32(dr.GetOrdinal("Period")).ToString());
                }
            }


            cmbBudgetPeriode.Items.Clear();
            using (OdbcDataReader dr = DB.GetReader($"SELECT DISTINCT Year, Period FROM bb_balance WHERE companyid = {selRow["RelatieID"]} AND RBE = 'B' ORDER BY Year DESC, Period DESC"))
            {
                while (dr.Read())
                {
                    cmbBudgetPeriode.Items.Add(dr.GetInt32(dr.GetOrdinal("Year")).ToString() + " - " + dr.GetInt32(dr.GetOrdinal("Period")).ToString());
                }
            }
        }

        private void ExecuteImporteerBudget(object sender, ExecutedRoutedEventArgs e)
        {
            // Selecting the budget tab first makes ImporteerBalans_Click treat the import as a
            // budget import, since it decides by the selected tab.
            tabBudget.IsSelected = true;
            ExecuteImporteren(sender, e);
        }

        private void CanImporteren(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            if (tabReal == null)
            {
                e.CanExecute = false;
                return;
            }
            // Each tab has its own blocked flag, and only the flag of the active tab disables the
            // import.
            if ((bPeriodeGeblokkeerdReal && tabReal.IsSelected) || (bPeriodeGeblokkeerdBudget && tabBudget.IsSelected) || (bPeriodeGeblokkeerdEstimated && tabEstimated.IsSelected))
            {
                e.CanExecute = false;
                return;
            }
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) e.CanExecute = false;
        }

        private void ExecuteImporteren(object sender, ExecutedRoutedEventArgs e)
        {
            // The click handler ignores its sender and arguments, so passing nulls is enough.
            ImporteerBalans_Click(null, null);
        }

        private async void ImporteerBalans_Click(object sender, RoutedEventArgs eventArgs)
        {
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) return;

            // A missing FDFID becomes -1, which selects the XML audit file macro further down.
            // Values below -1 are taken as PM connector numbers.
            int iFdfId = MC.Null2Int(selRow["FDFID"], -1);
            PmConnectors currentConnector = PmConnectors.XMLAuditFile;
            int iBegin = MC.Null2Int(selRow["BoekhoudPeriode"], 1);
            int iPeriodes = MC.Null2Int(selRow["AantalPerioden"], 1);
            int iAuditFile = MC.Null2Int(selRow["XmlAuditFile"], -1);

            if (cmbFDF.SelectedItem == null)
            {
                Dialog.Information(@"Er is geen Financial Data Format geselecteerd voor deze klant.

Selecteer eerst een FDF via de knop 'Wijzig instellingen (FDF)' en probeer daarna opnieuw te importeren.", this);
                return;
            }

            // Import goes ahead only with a web-service FDF, an audit-file flag, or an FDF id of 0
            // or more. Example: FDFID null (-1) with XmlAuditFile null (-1) and no web service is
            // refused.
            if (!PmConnectHelperService.fdfIsWebservice(iFdfId) && iAuditFile <= 0 && iFdfId <= -1)
            {
                Dialog.Information(@"Er is geen Financial Data Format geselecteerd voor deze klant.

Selecteer eerst een FDF via de knop 'Wijzig instellingen (FDF)' en probeer daarna opnieuw te importeren.", this);
                return;
            }

            TabItem currentTab = tbMain.SelectedItem as TabItem;
            BalanceType currentBalanceType = BalanceType.Real;

            // The balance type follows the active tab; any other tab counts as Real.
            if (currentTab == tabBudget) currentBalanceType = BalanceType.Budget;
            if (currentTab == tabEstimated) currentBalanceType = BalanceType.Estimated;

            int relationId = Convert.ToInt32(selRow["RelatieID"]);
            int iJaar = Convert.ToInt32(jaarRow["Jaar"]);
            int iPeriode = Convert.ToInt32(periodeRow["Periode"]);
            // Example: a client set to 12 periods cannot import into period 13.
            if (iPeriode > iPeriodes)
            {
                Dialog.Information($"U kunt geen gegevens meer importeren in deze periode, omdat deze periode in de instellingen niet langer is toegestaan bij deze klant.{Environment.NewLine}{Environment.NewLine}Wijzig eventueel het aantal perioden via de knop 'Wijzig instellingen (FDF)' en probeer daarna opnieuw te importeren.", this);
                return;
            }
            // Ouderdom is hidden on every import path, including paths that return before
            // importing.
            Ouderdom.Visibility = Visibility.Hidden;

            BudgettenDialog ofBudget = null;

            // On the budget tab a dialog first asks how the budget is built; cancelling it ends
            // the import.
            if (tabBudget?.IsSelected ?? false)
            {
                ofBudget = new BudgettenDialog(relationId) { Owner = this };
                bool? resultBudget = ofBudget.ShowDialog();
                if (!resultBudget.GetValueOrDefault()) return;
                int iJaarKopie = ofBudget.Jaar.GetValueOrDefault();
                int iPeriodeKopie = ofBudget.Periode.GetValueOrDefault();

                // Copy-based budget: if neither RealBased nor BudgetBased is chosen, execution
                // falls through to the normal file import below, with ofBudget kept for
                // ApplyRules.
                if( ofBudget.RealBased.GetValueOrDefault() || ofBudget.BudgetBased.GetValueOrDefault())
                {
                    // This check comes before the busy cursor and progress bar are switched on.
                    // Returning here leaves them untouched.
                    if (iJaarKopie == 0 || iPeriodeKopie == 0) return;
                    pbImport.IsIndeterminate = true;
                    pbImport.Visibility = Visibility.Visible;
                    Mouse.OverrideCursor = Cursors.Wait;
                    // DoEvents lets the progress bar and cursor render before the synchronous SQL
                    // below runs.
                    MC.DoEvents();

                    // Existing budget rows for the target period are removed first, so copying
                    // twice does not double the amounts.
                    DB.ExecSQL($"DELETE FROM bb_balance WHERE RBE = 'B' AND CompanyID = {relationId} AND [Year] = {iJaar} AND Period = {iPeriode}");
                    // The source is real data when RealBased is chosen, otherwise an earlier
                    // budget.
                    string sBron = ofBudget.RealBased.GetValueOrDefault() ? "R" : "B";

                    // Amounts are summed per JournalCode and CurrencyValue from the source period
                    // and stored as budget rows with priority 0 and Recat 'N', so they count as
                    // imported rather than as journal entries.
                    string sSQL = $@"
						INSERT INTO bb_balance ( JournalCode, Year, Period,      Amount, CurrencyValue, RBE, CompanyID, priority, Recat )
										SELECT   JournalCode,  {iJaar},    {iPeriode}, SUM(Amount), CurrencyValue, 'B',       {relationId},        0,   'N'
										FROM     bb_balance
										WHERE    CompanyID = {relationId} AND [Year] = {iJaarKopie} AND Period = {iPeriodeKopie} AND RBE = '{sBron}'
										GROUP BY JournalCode, CurrencyValue
						";
                    DB.ExecSQL(sSQL);
                    if (tabBudget.IsSelected && ofBudget.ApplyRules)
                        ApplyRules(relationId, iJaar, iPeriode);

                    // The " *" suffix on the combo rows marks that a balance now exists for this
                    // year and period.
                    jaarRow["Bestaat"] = jaarRow["Jaar"].ToString() + " *";
                    periodeRow["Bestaat"] = periodeRow["Periode"].ToString() + " *";
                    BalansPerioden.Add(iJaar, iPeriode);
                    var iIndex = BalansPerioden.Find(iJaar, iPeriode);
                    lblJaarPeriode.Content = iPeriode.ToString() + " - " + iJaar.ToString();
                    SelecteerBalans();
                    pbImport.Visibility = Visibility.Collapsed;
                    Mouse.OverrideCursor = null;
                    MC.DoEvents();
                    return;
                }
            }

            // A priority above 0 means real data already exists for this period, which triggers
            // the confirmation below.
            int iCurrentPriority = MC.Null2Int(DB.GetMax("Priority", "bb_balance", $"CompanyID = {relationId} AND [Year] = {iJaar} AND Period = {iPeriode} AND RBE = 'R'"), 0);

            // Module-level settings under this window's name: link after import defaults to on,
            // deleting postings defaults to off.
            bool MustKoppel = ConfigService.Current.GetVariable<bool>(ConfigService.Current.ModuleName, Name, "KoppelNaImport", true);
            bool MustVerwijderBoekingen = ConfigService.Current.GetVariable<bool>(ConfigService.Current.ModuleName, Name, "VerwijderBoekingen", false);
            if( iCurrentPriority > 0 && tabReal.IsSelected)
            {
                var dialog = new ConfirmImport() { Owner = this, CheckDeleteBoeking = MustVerwijderBoekingen, CheckKoppelen = MustKoppel };
                dialog.ShowDialog();
                if ( dialog.DialogResult.GetValueOrDefault())
                {
                    // Only the delete-postings choice is read back from the dialog and saved to
                    // configuration.
                    MustVerwijderBoekingen = dialog.CheckDeleteBoeking;
                    ConfigService.Current.SetVariable<bool>(ConfigService.Current.ModuleName, Name, "VerwijderBoekingen", MustVerwijderBoekingen);
                }
                else return;
            }
            
            string fdfMacro = "";
            // FDF 0 or higher takes its macro name from bb_fdf, -1 uses the XML audit macro, and
            // lower values are mapped to a PM connector and its macro.
            if (iFdfId > -1)
            {
                fdfMacro = DB.GetValue("Macro", "bb_fdf", "FDFID = " + iFdfId.ToString(), "").ToString();
            }
            else if(iFdfId == -1 )
            {
                fdfMacro = "XmlAudit";
            }
            else
            {
                currentConnector = PmConnectHelperService.getPmConnectorByInt(iFdfId);
                fdfMacro = PmConnectHelperService.getPmConnectorMacroName(currentConnector);
            }
            
            if (RealSaldo != null)
            {
                RealSaldo.Content = "";
                RealResult.Content = "";
            }
            Hashtable importParms = new Hashtable()
			{
				{ "CompanyID", relationId },
				{ "Year", iJaar },
				{ "Period", iPeriode },
				{ "RBE", currentBalanceType },
				{ "Medewerker", globalGebruiker },
				{ "fdfId", iFdfId },
                { "AantalPerioden", iPeriodes }
            };

            // bbLin reuses the last import folder, and the folder is saved again after the import
            // if ImportData changed it.
            bbLin.Database = DB;
            string sOpslagPad = ConfigService.Current.GetVariable<string>(ConfigService.Current.ModuleName, Name, "ImportMap", ""); //haal laatst gekozen opslagpad op
            bbLin.OpslagPad = sOpslagPad; //stel laatst gekozen opslagpad in
            DataBase.progressFunc progresFunc = new DataBase.progressFunc(Voortgang);

            // The SnelStart gateway step runs only when the macro is "sncg" and column 5 of the
            // selected FDF row is "SNCG".
            if (fdfMacro.Length > 0 && fdfMacro.ToLower() == "sncg" && (cmbFDF.SelectedItem as DataRowView).Row[5].ToString() == "SNCG")
            {
                if (!CheckPeriod(iPeriodes, iBegin, iJaar, iPeriode)) return;
                DateTime aanvangsDatum = DateTime.Now;
                DateTime eindDatum = DateTime.Now;
                int type = 0;
                // Reporting cycle code for the date dialog: 1 per year, 4 per quarter, 0 per
                // period.
                if (rbPerJaar.IsChecked == true) type = 1;
                if (rbPerKwartaal.IsChecked == true) type = 4;
                if (rbPerPeriode.IsChecked == true) type = 0;

                SnelStartDatumCheck dateCheck = new SnelStartDatumCheck(iJaar, iPeriode, iBegin, iPeriodes, type)
                {
                    Owner = this
                };
                if (dateCheck.ShowDialog() != true) return;

                Cursor = Cursors.Wait;
                pbText.Visibility = Visibility.Visible;
                pbImport.Visibility = Visibility.Visible;
                pbText.Text = "Even geduld aub. Er wordt gecommuniceerd met de Snelstart Gateway.";
                // The window is disabled while the gateway call is awaited. The UI is restored
                // before any error check, so every return after the await leaves it usable.
                IsEnabled = false;
                snelStartParameters = new SnelstartParms();
                aanvangsDatum = dateCheck.AanvangsDatum;
                eindDatum = dateCheck.EindDatum;
                responseGetAuditFile resp = null;
                Exception gatewayFout = null;
                try
                {
                    // Task.Run moves the synchronous gateway call onto a worker thread. Exceptions
                    // are kept and reported after the UI is restored.
                    resp = await Task.Run(() => callSnelstartGetSaldibalansAsync(relationId, globalGebruiker, false, aanvangsDatum, eindDatum));
                }
                catch (Exception ex)
                {
                    gatewayFout = ex;
                }
                pbText.Text = "";
                pbText.Visibility = Visibility.Collapsed;
                pbImport.Visibility = Visibility.Collapsed;
                IsEnabled = true;
                Cursor = Cursors.Arrow;
                if (gatewayFout != null)
                {
                    Dialog.Error("Er is een fout opgetreden bij het communiceren met de Snelstart Gateway.", gatewayFout.ToString(), this);
                    return;
                }
                if (!string.IsNullOrEmpty(resp.FoutMelding))
                {
                    Dialog.Error(resp.FoutMelding, this);
                    return;
                }
                // The gateway session and audit file location are stored on snelStartParameters
                // for ImportData to use.
                snelStartParameters.IsSelected = true;
                snelStartParameters.SessieId = resp.SessieID;
                snelStartParameters.AuditfileLocation = resp.LocationAuditFile;
                snelStartParameters.snelstartMethode = SnelstartMethodes.getSaldiSaldibalans;
            }

            bbLin.DeleteBoekingen = MustVerwijderBoekingen;
            // SnelStart parameters are passed only when currentConnector, set only in the branch
            // for FDF ids below -1, is SnelStartPart; otherwise null is passed.
            bool importResult = bbLin.ImportData(DataSource.Balance, importParms, progresFunc, this, null, null, "0", false, currentConnector == PmConnectors.SnelStartPart ? snelStartParameters : null);

            if (sOpslagPad != bbLin.OpslagPad)
            {
                sOpslagPad = bbLin.OpslagPad;
                ConfigService.Current.SetVariable<string>(ConfigService.Current.ModuleName, Name, "ImportMap", sOpslagPad);
            }
            if (importResult)
            {
                jaarRow["Bestaat"] = jaarRow["Jaar"].ToString() + " *";
                periodeRow["Bestaat"] = periodeRow["Periode"].ToString() + " *";
                // Without a bridge scheme link and with linking enabled, the Brugstaat dialog
                // opens. The period view and bridge table are then refreshed to pick up the new
                // links.
                if (!bbLin.BridgeSchemeLinkExists)
                {
                    if (MustKoppel)
                    {
                        drSettings["LanguageID"].ToString();
                        Brugstaat brug = new Brugstaat(Convert.ToInt32(selRow["RelatieID"]), false, true) { Owner= this };
                        brug.ShowDialog();
                        cmbPeriode_SelectionChanged(null, null);
                        FillHtBridge(selRow["RelatieID"].ToString(), false);
                    }
                }
                // ofBudget is set only on the budget tab when neither copy option was chosen, so
                // rules are applied only for budget file imports.
                if (ofBudget != null && ofBudget.ApplyRules)
                {
                    ApplyRules(relationId, iJaar, iPeriode);
                }
                BalansPerioden.Add(iJaar, iPeriode);
                var iIndex = BalansPerioden.Find(iJaar, iPeriode);
                lblJaarPeriode.Content = iPeriode.ToString() + " - " + iJaar.ToString();
            }

            // The connector made by the gateway call is disposed after the import. Its temporary
            // files are removed first only when a SnelStart session was used.
            if(snelStartConnector != null)
            {
                if(snelStartParameters?.IsSelected ?? false)
                {
                    snelStartConnector.removeTempfiles(true);
                }
                snelStartConnector.Dispose();
            }

                // The balance view is reloaded whether or not the import succeeded.
                SelecteerBalans();
            pbImport.Visibility = Visibility.Collapsed;
        }

        private Task<responseGetAuditFile> callSnelstartGetSaldibalansAsync(int relationId, int globalGebruiker, bool allUsers, DateTime aanvangsDatum, DateTime eindDatum)
        {
            // Both fields are replaced on every call, so the properties set after the await land
            // on this new parameter object. The connector field is kept for cleanup after the
            // import.
            snelStartConnector = new SnelStartConnector(relationId, globalGebruiker, false, PMConnectApplicatieID.TordeLix);
            snelStartParameters = new SnelstartParms();

            // GetAuditFile runs synchronously inside this method; the call runs off the UI thread
            // only because the caller wraps it in Task.Run.
            return Task.FromResult(snelStartConnector.GetAuditFile(aanvangsDatum, eindDatum));
        }

        private void CanRekeningen(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            if (selRow == null) e.CanExecute = false;
        }

        private void ExecuteRekeningen(object sender, ExecutedRoutedEventArgs e)
        {
            btnAccountScheme_Click(null, null);
        }

        private void CanHandmatig(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            // Manual entry is blocked by the real-period flag only, whichever tab is active.
            if (bPeriodeGeblokkeerdReal)
            {
                e.CanExecute = false;
                return;
            }
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) e.CanExecute = false;
        }

        private void ExecuteHandmatig(object sender, ExecutedRoutedEventArgs e)
        {
            btnManual_Click(null, null);
        }

        private void CanInstellingen(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            if (selRow == null) e.CanExecute = false;
        }

        private void ExecuteInstellingen(object sender, ExecutedRoutedEventArgs e)
        {
            btnInstellingen_Click(null, null);
        }

        private void CanUitlegFDF(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            if (selRow == null) e.CanExecute = false;
        }

        private void ExecuteUitlegFDF(object sender, ExecutedRoutedEventArgs e)
        {
            btnShowFDF_Click(null, null);
        }

        private void CanBoeking(object sender, CanExecuteRoutedEventArgs e)
        {
            e.CanExecute = true;
            // The checks run one after another and any failing check disables the command. A
            // blocked real period stays usable only while it already has postings.
            if (dtBalance.Rows.Count == 0) e.CanExecute = false;
            DataRow jaarRow = cmbJaar.SelectedDataRow();
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            if (selRow == null || jaarRow == null || periodeRow == null) e.CanExecute = false;
            if (bPeriodeGeblokkeerdReal && aantalBoekingen == 0) e.CanExecute = false;
        }

        private void ExecuteBoeking(object sender, ExecutedRoutedEventArgs e)
        {
            btnCorrectie_Click(null, null);
        }

        private void CanSaveEigenschappen(object sender, CanExecuteRoutedEventArgs eventArgs)
        {
            // Save is enabled only when some control differs from the stored client values.
            // Example: stored AantalPerioden 13 with rb12 checked enables it. A VerslagCyclus of
            // 12 or more is shown as per period.
            eventArgs.CanExecute = drKlant != null && cmbFDF.SelectedItem != null &&
               (
                   (drKlant.ValueOf<int>("FDFID") != cmbFDF.SelectedDataRow().ValueOf<int>("FDFID")) ||
                   (drKlant.ValueOf<int>("AantalPerioden") == 12 && rb12.IsChecked == false) ||
                   (drKlant.ValueOf<int>("AantalPerioden") == 13 && rb13.IsChecked == false) ||
                   (drKlant.ValueOf<int>("AantalPerioden") == 53 && rbWeekly.IsChecked == false) ||
                   (drKlant.ValueOf<int>("BoekhoudPeriode") != cmbBeginBoekjaar.SelectedIndex + 1) ||
                   (drKlant.ValueOf<int>("VerslagCyclus") == 1  && rbPerJaar.IsChecked == false) ||
                   (drKlant.ValueOf<int>("VerslagCyclus") == 4 && rbPerKwartaal.IsChecked == false) ||
                   (drKlant.ValueOf<int>("VerslagCyclus") >= 12 && rbPerPeriode.IsChecked == false) ||
                   (drKlant.ValueOf<string>("Valuta") != cmbValuta.SelectedDataRow().ValueOf<string>("ID"))
               );
        }

        private void ExecuteSaveEigenSchappen(object sender, ExecutedRoutedEventArgs e)
        {
            DataRow drFDF = MC.GetSelectedDataRowFromCombo(cmbFDF);
            // An empty FDF selection clears both the FDF and the audit-file flag.
            if (drFDF == null)
            {
                drKlant["FDFID"] = DBNull.Value;
                drKlant["XmlAuditFile"] = DBNull.Value;
            }
            else
            {
                drKlant["FDFID"] = MC.GetValueFromSelectedRow(drFDF, "FDFID");
                // FDF id -1 in the combo means XML audit file. It is stored as FDFID null plus
                // XmlAuditFile 1, which the import reads back as -1.
                if( Convert.ToInt32( drKlant["FDFID"] ) == -1 )
                {
                    drKlant["FDFID"] = DBNull.Value;
                    drKlant["XmlAuditFile"] = 1;
                }
                else
                    drKlant["XmlAuditFile"] = DBNull.Value;
            }

            int iPerioden = 12;
            // Period count is 12 by default, 13 with rb13, and 53 with weekly.
            if (rb13.IsChecked.GetValueOrDefault() || rbWeekly.IsChecked.GetValueOrDefault())
            {
                iPerioden = rb13.IsChecked.GetValueOrDefault() ? 13 : 53;
            }

            drKlant["AantalPerioden"] = iPerioden;
            drKlant["Valuta"] = MC.GetValueFromSelectedRow(MC.GetSelectedDataRowFromCombo(cmbValuta), "ID");
            if (rbPerJaar.IsChecked.GetValueOrDefault())
            {
                drKlant["VerslagCyclus"] = 1;
            }
            else if (rbPerKwartaal.IsChecked.GetValueOrDefault())
            {
                drKlant["VerslagCyclus"] = 4;
            }
            else
            {
                // Per-period reporting stores the period count itself (12, 13 or 53), which
                // matches the ">= 12" test in CanSaveEigenschappen.
                drKlant["VerslagCyclus"] = drKlant["AantalPerioden"];
            }

            // The start period is clamped to 1 through the period count. Example: no selection
            // (index -1) gives 1, and the 13th entry with 12 periods gives 12.
            int iBegin = cmbBeginBoekjaar.SelectedIndex + 1;
            if (iBegin == 0) iBegin = 1;
            if (iBegin > iPerioden) iBegin = iPerioden;
            drKlant["BoekhoudPeriode"] = iBegin;

            Hashtable ht = new Hashtable();
            Hashtable htPrimary = new Hashtable();
            ht.Add("FDFID", drKlant["FDFID"]);
            ht.Add("XmlAuditFile", drKlant["XmlAuditFile"]);
            ht.Add("AantalPerioden", drKlant["AantalPerioden"]);
            ht.Add("BoekhoudPeriode", drKlant["BoekhoudPeriode"]);
            ht.Add("VerslagCyclus", drKlant["VerslagCyclus"]);
            // The Valuta value is written to the Klanten column CurrencyCode.
            ht.Add("CurrencyCode", drKlant["Valuta"]);
            htPrimary.Add("RelatieID", drKlant["RelatieID"]);
            DB.UpdateRecords("Klanten", ht, htPrimary);
            PopupEigenschappen.IsOpen = false;

            // Year and period are captured before the reload below, then selected again
            // afterwards. Defaults are period 12 and last year when nothing is selected.
            DataRow periodeRow = cmbPeriode.SelectedDataRow();
            int iPeriode = 12;
            if (periodeRow != null) iPeriode = (int)periodeRow["Periode"];

            DataRow jaarRow = cmbJaar.SelectedDataRow();
            int iJaar = DateTime.Today.Year - 1;
            if (jaarRow != null) iJaar = (int)(double)jaarRow["Jaar"];

            this.cmbRelatie_SelectionChanged(null, null);
            this.cmbJaar_SelectionChanged(null, null);
            this.cmbPeriode_SelectionChanged(null, null);
            cmbJaar.SelectedValue = iJaar;
            cmbPeriode.SelectedValue = iPeriode;

        }

        private void CanPrintAlles(object sender, CanExecuteRoutedEventArgs e)
        {
            if (dtBalance.Rows.Count > 0)
            {
                e.CanExecute = true;
            }
            else
                e.CanExecute = false;
        }

        private void CanPrintJournaalposten(object sender, CanExecuteRoutedEventArgs e)
        {
            // Journal entries are rows with priority above 0 and Recat 'N' or '0';
            // reclassifications use Recat 'Y'. Budget rows copied with priority 0 count as
            // neither.
            int aantal = dtBalance.Select("priority > 0 AND Recat in ('N','0')").Length;
            if (aantal > 0)
            {
                e.CanExecute = true;
            }
            else
                e.CanExecute = false;
        }

        private void CanPrintHerrubriceringen(object sender, CanExecuteRoutedEventArgs e)
        {
            int aantal = dtBalance.Select("priority > 0 AND Recat = 'Y'").Length;
            if (aantal > 0)
            {
                e.CanExecute = true;
            }
            else
                e.CanExecute = false;
        }
    }
}
