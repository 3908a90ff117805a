/*
 * Code-behind for a WPF window that shows a client's balances, budgets and comparisons. It exposes
 * bindable properties that raise PropertyChanged so the XAML refreshes when they change. The
 * constructor wires RelayCommands and routed CommandBindings, sets a brush, and switches the
 * budget features on or off from the license. Picking a client loads one row from tblNAW joined
 * with Klanten into selRow, then runs cmbRelatie_SelectionChanged, and selRow is one of the checks
 * that enable report generation. Each client's report template is read from the Klanten table,
 * falling back to the configured default, and written back there.
 */
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.IO.Compression;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using BRANODEX;
using BRANODEX.Connect.SnelStart.AppLogic;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.Controls;
using BRANODEX.Domain;
using BRANODEX.File.Registration;
using BRANODEX.Services;
using static BB_Library.NewDataSet;
using BRANODEX.Connect.SnelStart.UI;




namespace PM_TordeLix
{
  public partial class Balansen : Window, INotifyPropertyChanged
  {


        #region Binding properties
        //Viewmodel props
        private bool budgettenActivated;
        /// <summary>
        /// Backing field for LastUpdateDecription; the constructor fills it from LastUpdateMessage
        /// so the label starts with a placeholder text.
        /// </summary>
        private string lastUpdateDescription;


        //View props
        private TordeLixData balanceItem;
        /// <summary>
        /// Backing lists for the three grids (balances, budgets, comparisons); each list pairs with
        /// the selected-row field declared next to it.
        /// </summary>
        private System.Collections.Generic.List<TordeLixData> balanceList;

        private BudgetData budgetItem;
        private System.Collections.Generic.List<BudgetData> budgetList;

        private CompareData compareItem;
        private System.Collections.Generic.List<CompareData> compareList;

        /// <summary>
        /// Set once in the constructor from the budget license module; the setter notifies so
        /// controls bound to it enable or hide together.
        /// </summary>
        public bool BudgettenActivated
        {
            get
            {
                return budgettenActivated;
            }
            set
            {
                budgettenActivated = value;
                OnPropertyChanged("BudgettenActivated");
            }
        }

        /// <summary>
        /// The property name is spelled LastUpdateDecription, and the string passed to
        /// OnPropertyChanged must match it exactly, or bindings to it will not refresh.
        /// </summary>
        public string LastUpdateDecription
        {
            get
            {
                return lastUpdateDescription;
            }
            set
            {
                lastUpdateDescription = value;
                OnPropertyChanged("LastUpdateDecription");
            }
        }

        public TordeLixData BalanceItem
        {
            get
            {
                return balanceItem;
            }
            set
            {
                balanceItem = value;
                OnPropertyChanged("BalanceItem");
            }
        }

        /// <summary>
        /// Only assigning a new list raises BalanceList; adding to or removing from the existing
        /// List&lt;T&gt; sends no notification, so the grid stays unchanged until the property is
        /// set again. The same holds for BudgetList and CompareList.
        /// </summary>
        public System.Collections.Generic.List<TordeLixData> BalanceList
        {
            get
            {
                return balanceList;
            }
            set
            {
                balanceList = value;
                OnPropertyChanged("BalanceList");
            }
        }

        public BudgetData BudgetItem
        {
            get
            {
                return budgetItem;
            }
            set
            {
                budgetItem = value;
                OnPropertyChanged("BudgetItem");
            }
        }

        public System.Collections.Generic.List<BudgetData> BudgetList
        {
            get
            {
                return budgetList;
            }
            set
            {
                budgetList = value;
                OnPropertyChanged("BudgetList");
            }
        }

        public CompareData CompareItem
        {
            get
            {
                return compareItem;
            }
            set
            {
                compareItem = value;
                OnPropertyChanged("CompareItem");
            }
        }

        public System.Collections.Generic.List<CompareData> CompareList
        {
            get
            {
                return compareList;
            }
            set
            {
                compareList = value;
                OnPropertyChanged("CompareList");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises PropertyChanged for the given name; the null-conditional call means nothing
        /// happens while no binding has subscribed.
        /// </summary>
        protected void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        #endregion

        #region Properties & fields


        private readonly BRANODEX.Configuration.Setter _taalSetter = new BRANODEX.Configuration.Setter("TordeLix", "LocalSettings", "Taal");
        private Miscelaneous MC = new Miscelaneous();
        /// <summary>
        /// CanStartReport enables reporting only while this table is not null and holds at least
        /// one row.
        /// </summary>
        private DataTable dtBalance = new DataTable();
        private DataTable dtBudget = new DataTable();
        private DataTable dtTransactions = new DataTable();
        private DataTable dtJaren = new DataTable();
        private DataTable dtPerioden = new DataTable();
        private DataTable dtCurrency = new DataTable();
        private DataTable dtLeadsheet = new DataTable();
        private DataTable dtPLB = new DataTable();
        private Hashtable htPLB = new Hashtable();
        private Hashtable htLeadsheet = new Hashtable();
        private Hashtable htSjabloon = new Hashtable();
        private DataTable dtAccounts = new DataTable();
        private DataTable dtBridge = new DataTable();
        private Hashtable htBridge = new Hashtable();
        private Hashtable htAccounts = new Hashtable();
        private Hashtable htBridgeParent = new Hashtable();
        private Hashtable htBridgeDescr = new Hashtable();
        private BBLib bbLin;
        private DataBase DB;
        private BRANODEX.Domain.Licentie _license = null;
        private MeerJarenBalansDataTable dtBalanceYears = new MeerJarenBalansDataTable();
        private DataTable _formats;
        private DataTable dtTmpBalance = null;
        private DataTable dtTmpTransacties = null;
        private DataMatrix dmBalansen = new DataMatrix();
        private BackgroundWorker bgwBalansen;
        private DataRow drSettings = null;
        private DataRow drKlant = null;

        public bool mustCancel;

        /// <summary>
        /// Starts as "NL"; other language values must be assigned before texts are looked up.
        /// </summary>
        private string language = "NL";
        private string sMsgWantToSave = "msgWantToSave";
        private string sMsgChangedByAnotherUser = "msgChangedByAnotherUser";
        private string sMsgFormatStillUsed = "msgFormatStillUsed";
        private string sFDFInfoHeader = "FDFInfoHeader";
        private string sFDFInfoText = "FDFInfoText";
        private string sBridgeInfoHeader = "BridgeInfoHeader";
        private string sBridgeInfoText = "BridgeInfoText";
        private string sMiscInfoHeader = "MiscInfoHeader";
        private string sMiscInfoText = "MiscInfoText";
        private string sProgInfoHeader = "ProgInfoHeader";
        private string sProgInfoText = "ProgInfoText";
        private string sBlokInfoHeader = "BlokInfoHeader";
        private string sBlokInfoText = "BlokInfoText";
        private string sLeadsheetInfoHeader = "LeadsheetInfoHeader";
        private string sLeadsheetInfoText = "LeadsheetInfoText";
        private string sMsgEmptyName = "msgEmptyName";
        private string sMsgUniqueName = "msgUniqueName";
        private string sMsgOneError = "msgOneError";
        private string sMsgMoreErrors = "msgMoreErrors";
        private string sMsgDefinitieAccount = "msgDefinitieAccount";
        private string sMsgDefinitieDescription = "msgDefinitieDescription";
        private string sMsgDefinitieDebet = "msgDefinitieDebet";
        private string sMsgDefinitieCredit = "msgDefinitieCredit";
        private string sMsgSettingsNotFound = "msgSettingsNotFound";
        private string sMsgSubCodeStillUsed = "msgSubCodeStillUsed";
        private string sMsg3Levels = "msg3Levels";
        private string sMsgBridgeCodeStillUsed = "msgBridgeCodeStillUsed";
        private string sMsgAccountExists = "msgAccountExists";
        private string sMsgFileExists = "msgFileExists";
        private string sMsgFileNotExists = "msgFileNotExists";
        private string sMsgBBNotFound = "msgBBNotFound";
        private string sMsgFileSaved = "msgFileSaved";
        private string sMsgFileInvalid = "msgFileInvalid";
        private string sMsgFileImported = "msgFileImported";
        private string sMsgNoLicense = "sMsgNoLicense";
        private string sMsgLicenseInvalidKey = "sMsgLicenseInvalidKey";
        private string sMsgLicenseDate = "sMsgLicenseDate";
        private string sMsgLicenseNoFile = "sMsgLicenseNoFile";
        private string sMsgLicenseInvalidModule = "sMsgLicenseInvalidModule";
        private string sMsgLicenseExpired = "sMsgLicenseExpired";
        private string sMsgLicenseAlmostExpired = "sMsgLicenseAlmostExpired";
        private string msgNoSettingsInstalled = "msgNoSettingsInstalled";
        private string msgImportDone = "msgImportDone";
        private string msgExportDone = "msgExportDone";
        private string sMsgBlock = "sMsgBlock";
        private Hashtable htTeksten = new Hashtable();
        /// <summary>
        /// Real-figure periods start as blocked (true), while the budget and estimated flags start
        /// as unblocked (false) by default.
        /// </summary>
        private bool bPeriodeGeblokkeerdReal = true;
        private bool bPeriodeGeblokkeerdBudget;
        private bool bPeriodeGeblokkeerdEstimated;

        /// <summary>
        /// The value -1 marks "not given"; the overloaded constructors overwrite these with the
        /// caller's user, client, year and period.
        /// </summary>
        private int globalRelatieID = -1;
        private int globalGebruiker = -1;
        private int globalJaar = -1;
        private int globalPeriode = -1;
        private Brush foreground;

        private Label RealSaldo;
        private Label RealResult;

        private bool beheerder = false;

        private SnelStartConnector snelStartConnector = null;

        private SnelstartParms snelStartParameters;

        /// <summary>
        /// Starts at zero.
        /// </summary>
        private int aantalBoekingen = 0;

        private ComboBox cbJ;
        private ComboBox cbP;
        private ComboBox cbJCopy;
        private ComboBox cbPCopy;
        private ComboBox cbJWijzig;
        private ComboBox cbPWijzig;
        private bool mnuToonSubcodeOmschrijving;
        private ComboBox cmbRealPeriode;
        private ComboBox cmbBudgetPeriode;

        /// <summary>
        /// Initial caption for the import button, exposed through ImportButtonLabel so the caption
        /// can be changed at runtime.
        /// </summary>
        private string importButtonLabel = "Importeer balans";

        private TordeLixPerioden BalansPerioden = new TordeLixPerioden();
        private string fdfUitleg = "";

        public RelayCommand OpenBeheerCommand { get; set; }
        public RelayCommand EditOpmerkingCommand { get; set; }
        public RelayCommand ZoekRelatieCommand { get; set; }
 
        public RelayCommand SelectCommand { get; set; }

        public string sGebruiker { get; set; }

        /// <summary>
        /// Selects a client and loads its row into selRow. With relId -1 a search dialog is shown
        /// first; a given relId skips the dialog. The loop makes at most one pass: it ends at the
        /// break or at the early return on cancel, and the return also skips
        /// cmbRelatie_SelectionChanged.
        /// </summary>
        private void ZoekRelatie(int relId = -1)
        {
            for (; ; )
            {
                if (relId == -1)
                {
                    // The wait cursor covers the dialog's construction only and is cleared before
                    // ShowDialog, so the modal dialog gets the normal cursor.
                    Mouse.OverrideCursor = Cursors.Wait;

                    // Of all the filter flags, only organisation clients are switched on, so
                    // private clients, prospects, suppliers and the other relation types are not
                    // offered.
                    var f = new ZoekRelatie(new ZoekRelatieFilter()
                    {


                        IsOrganisatieKlantOn = true,
                        IsParticuliereKlantOn = false,
                        IsProspectOn = false,
                        IsLeverancierOn = false,
                        IsAdviseurOn = false,
                        IsOverigeOn = false,
                        IsKvkOn = false,
                        IsBelastingdienstOn = false,
                        IsUwvOn = false
                    })
                    { Owner = this };

                    Mouse.OverrideCursor = null;

                    // ShowDialog returns bool?; false or null counts as cancel and leaves
                    // BBRelatie and selRow as they were.
                    if (f.ShowDialog() != true) return;

                    // BBRelatie is set only on the dialog path; when a relId is passed in, it
                    // keeps its earlier value.
                    BBRelatie = f.CurrentRelatie;
                    relId = BBRelatie.ID;
                }

                // Joins tblNAW and Klanten on RelatieID for one non-private, non-prospect client.
                // relId is an int, so relId 42 formats as "tblNAW.RelatieId = 42". DisplayNaam
                // joins the company name and client number, for example "Name - 1001".
                var strSql = string.Format(
                    @"SELECT tblNAW.RelatieID, 
										tblNAW.Zoekcode, 
										tblNAW.Bedrijfsnaam, 
										cast(tblNAW.Bedrijfsnaam as varchar(255)) + ' - ' + cast(klanten.klantnr as Varchar(10)) as DisplayNaam , 
										Klanten.Vervallen, 
										Klanten.BoekhoudPeriode, 
										Klanten.AantalPerioden, 
										Klanten.CurrencyCode as Valuta, 
										Klanten.FDFID, 
										Klanten.VerslagCyclus, 
										Klanten.XmlAuditFile, 
										Klanten.KlantNr 
								FROM	tblNAW, 
										Klanten 
								WHERE	tblNAW.RelatieID = Klanten.RelatieID 
								AND		Klanten.IsParticulier = 0
								AND		tblNAW.IsProspect = 0
								AND		tblNAW.RelatieId = {0}
								ORDER BY Zoekcode", relId);

                // A new table on each call, so columns and rows from an earlier client cannot
                // carry over.
                var dt = new System.Data.DataTable();

                DB.GetData(strSql, dt);

                // An empty or null result sets selRow to null, which in turn disables the report
                // command. When rows are found, only the first is kept.
                if (dt == null) selRow = null;
                else if (dt.Rows.Count == 0) selRow = null;
                else selRow = dt.Rows[0];

                break;
            }
            // Called with null sender and null args, so that handler must not use either argument.
            cmbRelatie_SelectionChanged(null, null);
        }

        //behouden in deze klasse
        private DataRow selRow { get; set; }


        private BRANODEX.Domain.Relatie BBRelatie;

        /// <summary>
        /// Company name shown in the window; the setter notifies so the header binding updates.
        /// </summary>
        public string BBBedrijfsnaam
        {
            get { return _bBBedrijfsnaam; }
            set
            {
                _bBBedrijfsnaam = value;
                OnPropertyChanged("BBBedrijfsnaam");
            }
        }

        private string _bBBedrijfsnaam = "";

        
        /// <summary>
        /// Bindable caption for the import button, starting as "Importeer balans".
        /// </summary>
        public string ImportButtonLabel
        {
            get { return importButtonLabel; }
            set
            {
                importButtonLabel = value;
                OnPropertyChanged("ImportButtonLabel");
            }
        }


        #endregion

        #region Form Initialization, Sizing and Closing

        public Balansen()
        {
            InitializeComponent();

            // OpenBeheerCommand can only execute while beheerder is true; beheerder starts false,
            // so the command stays disabled until that field is set.
            OpenBeheerCommand = new RelayCommand(param => OpenBeheer(), param => beheerder == true);

            EditOpmerkingCommand = new RelayCommand(param => OpmerkingCommand());

            ZoekRelatieCommand = new RelayCommand(param => ZoekRelatie());

         

            // SelectCommand ignores its parameter and always shows the mutations of the current
            // account number.
            SelectCommand = new RelayCommand(param => ToonRekeningnummerMutaties());

            // Columns are addressed by index, so myDataGrid must define at least eleven columns or
            // the indexer throws; the eleventh column starts hidden.
            myDataGrid.Columns[10].Visibility = Visibility.Collapsed;
            
            // Each CommandBinding pairs a routed command with its Executed and CanExecute
            // handlers. The four balance-item print variants share CanPrintBalansPosten, the four
            // profit-and-loss variants share CanPrintVerliesEnWinstPosten, and ImporteerBudget
            // reuses CanImporteren.
            CommandBinding cmdSaveEigenSchappen = new CommandBinding(SaveEigenschappen, ExecuteSaveEigenSchappen, CanSaveEigenschappen);

            CommandBinding cmdStartReport = new CommandBinding(StartReport, ExecuteStartReport, CanStartReport);
            CommandBinding cmdPrintAlles = new CommandBinding(PrintAlles, ExecutePrintAlles, CanPrintAlles);

            CommandBinding cmdPrintFiscaleCorrecties = new CommandBinding(PrintFiscaleCorrecties, ExecutePrintFiscaleCorrecties, CanPrintFiscaleCorrecties);
            CommandBinding cmdPrintHerrubriceringen = new CommandBinding(PrintHerrubriceringen, ExecutePrintHerrubriceringen, CanPrintHerrubriceringen);
            CommandBinding cmdPrintJournaalposten = new CommandBinding(PrintJournaalposten, ExecutePrintJournaalposten, CanPrintJournaalposten);
            CommandBinding cmdPrintZonderCorrecties = new CommandBinding(PrintZonderCorrecties, ExecutePrintZonderCorrecties, CanPrintZonderCorrecties);

            CommandBinding cmdPrintBalansPosten = new CommandBinding(PrintBalansPosten, ExecutePrintBalansPosten, CanPrintBalansPosten);
            CommandBinding cmdPrintBalansPostenSub = new CommandBinding(PrintBalansPostenSub, ExecutePrintBalansPostenSub, CanPrintBalansPosten);
            CommandBinding cmdPrintBalansPostenHoofd = new CommandBinding(PrintBalansPostenHoofd, ExecutePrintBalansPostenHoofd, CanPrintBalansPosten);
            CommandBinding cmdPrintBalansPostenDetail = new CommandBinding(PrintBalansPostenDetail, ExecutePrintBalansPostenDetail, CanPrintBalansPosten);

            CommandBinding cmdPrintVerliesEnWinstPosten = new CommandBinding(PrintVerliesEnWinstPosten, ExecutePrintVerliesEnWinstPosten, CanPrintVerliesEnWinstPosten);
            CommandBinding cmdPrintVerliesEnWinstPostenSub = new CommandBinding(PrintVerliesEnWinstPostenSub, ExecutePrintVerliesEnWinstPostenSub, CanPrintVerliesEnWinstPosten);
            CommandBinding cmdPrintVerliesEnWinstPostenHoofd = new CommandBinding(PrintVerliesEnWinstPostenHoofd, ExecutePrintVerliesEnWinstPostenHoofd, CanPrintVerliesEnWinstPosten);
            CommandBinding cmdPrintVerliesEnWinstPostenDetail = new CommandBinding(PrintVerliesEnWinstPostenDetail, ExecutePrintVerliesEnWinstPostenDetail, CanPrintVerliesEnWinstPosten);

            CommandBinding cmdImporteren = new CommandBinding(Importeren, ExecuteImporteren, CanImporteren);

            CommandBinding cmdRekeningen = new CommandBinding(Rekeningen, ExecuteRekeningen, CanRekeningen);
            CommandBinding cmdHandmatig = new CommandBinding(HandmatigeInvoer, ExecuteHandmatig, CanHandmatig);
            CommandBinding cmdBoeken = new CommandBinding(BoekingenInvoeren, ExecuteBoeking, CanBoeking);

            
            CommandBinding cmdInstellingenBudget = new CommandBinding(InstellingenBudget, ExecuteInstellingenBudget, CanInstellingenBudget);
            CommandBinding cmdKopieerBudget = new CommandBinding(KopieerBudget, ExecuteKopieerBudget, CanKopieerBudget);
            CommandBinding cmdImporteerBudget = new CommandBinding(ImporteerBudget, ExecuteImporteerBudget, CanImporteren);

            // A binding only takes effect once it is in the window's CommandBindings; all 22
            // bindings created above are added here.
            this.CommandBindings.Add(cmdSaveEigenSchappen);

            this.CommandBindings.Add(cmdPrintAlles);
            this.CommandBindings.Add(cmdPrintFiscaleCorrecties);
            this.CommandBindings.Add(cmdPrintHerrubriceringen);
            this.CommandBindings.Add(cmdPrintJournaalposten);
            this.CommandBindings.Add(cmdPrintZonderCorrecties);

            this.CommandBindings.Add(cmdPrintBalansPosten);
            this.CommandBindings.Add(cmdPrintBalansPostenSub);
            this.CommandBindings.Add(cmdPrintBalansPostenHoofd);
            this.CommandBindings.Add(cmdPrintBalansPostenDetail);

            this.CommandBindings.Add(cmdPrintVerliesEnWinstPosten);
            this.CommandBindings.Add(cmdPrintVerliesEnWinstPostenSub);
            this.CommandBindings.Add(cmdPrintVerliesEnWinstPostenHoofd);
            this.CommandBindings.Add(cmdPrintVerliesEnWinstPostenDetail);

            this.CommandBindings.Add(cmdImporteren);

            this.CommandBindings.Add(cmdRekeningen);
            this.CommandBindings.Add(cmdHandmatig);
            this.CommandBindings.Add(cmdBoeken);

            this.CommandBindings.Add(cmdInstellingenBudget);
            this.CommandBindings.Add(cmdKopieerBudget);
            this.CommandBindings.Add(cmdImporteerBudget);

            this.CommandBindings.Add(cmdStartReport);






            // Fully opaque brush (alpha 255) kept in the foreground field for later use.
            SolidColorBrush s = new SolidColorBrush();

            s.Color = Color.FromArgb(255, 31, 68, 103);

            foreground = s;

            //License lezen.

            var reader = new BRANODEX.Services.LicentieReader();
          
            // True only when the license has the budget module and more than zero days remain;
            // with zero days left it is false. Because of the short-circuit, DaysLeft is not
            // called when the module is missing.
            BudgettenActivated = reader.HasModule("RECBBBUDGET") && reader.DaysLeft("RECBBBUDGET") > 0;


            // Field initializers run before the constructor body, so the readonly
            // LastUpdateMessage already holds its text at this point.
            LastUpdateDecription = LastUpdateMessage;
        }

        /// <summary>
        /// Form openen met relatieid en gebruiker
        /// </summary>
        /// <param name="iGebruiker">Key van Gebruiker (tabel gebruiker)</param>
        /// <param name="iRelatie">Key van relatie (tabel Relatie)</param>
        public Balansen(int iGebruiker, int iRelatie)
            : this()
        {
            // Runs after the parameterless constructor, so the commands and bindings already
            // exist; this constructor only stores the user and client keys.
            globalGebruiker = iGebruiker;
            globalRelatieID = iRelatie;
        }

        public Balansen(int iGebruiker, int iRelatie, int iJaar, int iPeriode)
            : this(iGebruiker, iRelatie)
        {
            // Chains through both other constructors, then stores year and period and sets selRow
            // to null, so no client row is selected yet.
            globalJaar = iJaar;
            globalPeriode = iPeriode;
            this.selRow = null;
        }

    

        
        #endregion

        #region Form actions

        /// <summary>
        /// Placeholder text shown before any mutation date is known.
        /// </summary>
        private readonly string LastUpdateMessage = "Laatste mutatie: --";

        /// <summary>
        /// Close the form...
        /// </summary>
        private void cmdSluiten(object sender, RoutedEventArgs e)
        {
            // Close raises the window's Closing and Closed events, so any close handling runs from
            // there.
            Close();
        }

        private void cmdHelp(object sender, RoutedEventArgs e)
        {
            MC.PM_ShowHelp("https://help.example/record/tordelix");
        }

        private void CanStartReport(object sender, CanExecuteRoutedEventArgs e)
        {
            // Disabled by default; every early return below leaves the command disabled. WPF calls
            // this again on each command requery.
            e.CanExecute = false;

            DataRow drJaar = MC.GetSelectedDataRowFromCombo(cmbJaar);
            DataRow drPeriode = MC.GetSelectedDataRowFromCombo(cmbPeriode);

            // The report needs a selected client, a selected year and period row, and a balance
            // table with at least one row.
            if (selRow == null) return;
            if (drJaar == null) return;
            if (drPeriode == null) return;

            if (dtBalance == null) return;

            if (dtBalance.Rows.Count == 0) return;

            e.CanExecute = true;
        }

        /// <summary>
        /// Reads PmReportSjabloon for the client from Klanten; RelatieId is an int, so it goes into
        /// the filter as plain digits. An empty or whitespace value falls back to
        /// ConfigService.Current.PmReportSjabloon. If that is blank too, the method returns null,
        /// so callers must handle null.
        /// </summary>
        private string GetReportSjabloonKlant(int RelatieId)
        {
            string sjabloon = MC.Null2String(DB.GetValue("PmReportSjabloon", "Klanten", "RelatieId = " + RelatieId));
            if (string.IsNullOrWhiteSpace(sjabloon))
            {
                sjabloon = ConfigService.Current.PmReportSjabloon;
                if (string.IsNullOrWhiteSpace(sjabloon)) //if not found, use default.
                    return null;
            }
            return sjabloon;
        }

        /// <summary>
        /// Writes the template name to Klanten.PmReportSjabloon for rows whose RelatieID matches.
        /// </summary>
        private void SetReportSjabloonKlant(int RelatieId, string Sjabloon)
        {
            Hashtable htFields = new Hashtable();
            Hashtable htWhere = new Hashtable();

            htFields.Add("PmReportSjabloon", Sjabloon);
            htWhere.Add("RelatieID", RelatieId);

            DB.UpdateRecords("Klanten", htFields, htWhere);
            // The update reports failure through DB.ErrorCount instead of an exception; on error
            // the user sees a dialog with DB's messages, and the method returns normally either
            // way.
            if (DB.ErrorCount > 0)
            {
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het wegschrijven van het reportsjabloon naar de database.", DB.GetErrorMessages(), this);
            }
        }


        #endregion
    }
}
