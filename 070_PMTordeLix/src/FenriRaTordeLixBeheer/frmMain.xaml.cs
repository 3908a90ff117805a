/*
 * Drives a WPF maintenance window over one ODBC database, with tabs for trial-balance import
 * definitions (the bb_fdf rows), a three-level bridge scheme tree, shared and per-PC settings,
 * links between bridge sub-codes and leadsheet codes, a per-company import progress grid, and a
 * list of blocked periods to release. Construction opens the database and reads the language code,
 * Loaded fills the htTeksten message table, and ContentRendered checks the licence, loads the
 * bridge scheme and selects the definition tab. tbMain_SelectionChanged then runs one initialiser
 * per tab, and per-tab flags keep most tabs from reloading until a refresh clears them. Definition
 * edits go to a detached WorkingRow copy that is compared with OriginalRow and stored through
 * SaveRowFDF. Many handlers detach and re-attach event handlers so that programmatic changes to
 * lists and combos do not re-enter their own logic.
 */
using System;
using System.Collections;
using System.Data;
using System.Text;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;

using System.Diagnostics;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Services;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
namespace FenriRaTordeLixBeheer
{
    /// <summary>
    /// Interaction logic for frmMain.xaml
    /// </summary>
    public partial class frmMain
    {
        #region Variabelen

        /// <summary>
        /// Shared helper used throughout for logging, wait cursors, null fallbacks, finding the
        /// data row behind a list or combo selection, and reading or writing delimited files.
        /// </summary>
        private readonly Miscelaneous MISC = new Miscelaneous();
        private readonly Functies PMFuncties = new Functies();
        /// <summary>
        /// Set only by the two-argument constructor; when true, ContentRendered collapses the
        /// button that starts the companion executable.
        /// </summary>
        private bool bIsSubWindow;
        public int CurrentFdf { get; set; }
        /// <summary>
        /// Set once the definition list has been loaded; refresh, definition import and definition
        /// export clear it so InitializeFDFTab reads the database again.
        /// </summary>
        private bool bFDFTabInitialized;
        /// <summary>
        /// True while SetFDFFields copies WorkingRow into the controls, so the text, check box and
        /// format handlers do not write those values back; it starts true, so control events before
        /// the first fill are ignored.
        /// </summary>
        private bool InSetFDFFields = true;
        private bool bBridgeSchemeTabInitialized;
        /// <summary>
        /// Switched on at construction only when an Application.log file exists in the working
        /// folder, and passed to every MISC.Logging call.
        /// </summary>
        private bool DoLogging;
        /// <summary>
        /// Person ID kept as text; it selects the login name in frmMain_Loaded and is passed as an
        /// argument to the programs this window starts.
        /// </summary>
        public string iPersoonID = "0";
        /// <summary>
        /// The login name falls back to "0" when no person matches, which btnBedrijven_Click treats
        /// as no login; login and password both become command-line arguments there.
        /// </summary>
        public string sLoginID = "";
        public string sPassword = "";

        /// <summary>
        /// Name given to the DataTable that holds the distinct leadsheet templates listed on the
        /// settings tab.
        /// </summary>
        private const string bbLeadsheet = "bb_Leadsheet";

        // PM.TreeView's
        private BRANODEX.TreeViewData Bridge;
        /// <summary>
        /// Tree helpers for the leadsheet tab: SelectedBridge shows the bridge codes linked to the
        /// chosen leadsheet code and UnselectedBridge the last-level codes not linked in the
        /// template; both are created once, with check boxes, in InitializeLeadsheetTab.
        /// </summary>
        private BRANODEX.TreeViewData SelectedBridge;
        private BRANODEX.TreeViewData UnselectedBridge;

        // Tekstvariabelen
        private string sMsgWantToSave = "msgWantToSave";
        /// <summary>
        /// Each of these fields holds a lookup key into htTeksten, not the message itself; the
        /// texts are added in frmMain_Loaded.
        /// </summary>
        private string sMsgChangedByAnotherUser = "msgChangedByAnotherUser";
        private string sMsgFormatStillUsed = "msgFormatStillUsed";

        /// <summary>
        /// Maps message keys to the Dutch texts shown in dialogs and tooltips; read as
        /// htTeksten[key].ToString(), so a key that was never added gives null and the ToString
        /// call throws.
        /// </summary>
        private Hashtable htTeksten = new Hashtable();

        /// <summary>
        /// Typed table bound to the definition list; InitializeFDFTab fills it and derives
        /// FormatText, and saves and deletes change it in place.
        /// </summary>
        private dsFDF.bb_fdfDataTable DBDataTable = new dsFDF.bb_fdfDataTable();
        private dsTordeLix.tblRubriekenDataTable tblRubrieken = new dsTordeLix.tblRubriekenDataTable();

        // BridgeScheme variabelen
        private BRANODEX.DataBase DB;
        /// <summary>
        /// Licence for this module, fetched in ContentRendered; it stays null when the licence
        /// reader throws.
        /// </summary>
        private BRANODEX.Domain.Licentie Lic;

        /// <summary>
        /// Whole bridge scheme for the current language, without the '-1' rows; loaded in
        /// ContentRendered and again after a scheme import, and used to build the bridge tree.
        /// </summary>
        private dsTordeLix.bb_bridgeschemeDataTable bb_bridgescheme = new dsTordeLix.bb_bridgeschemeDataTable();
        /// <summary>
        /// bb_bridgeschemeDetails backs the details list on the leadsheet tab and gains an extra
        /// LeadsheetCode column on first use; the Selected and Unselected tables hold the rows of
        /// the two leadsheet trees and are refilled on every leadsheet code change.
        /// </summary>
        private dsTordeLix.bb_bridgeschemeDataTable bb_bridgeschemeDetails = new dsTordeLix.bb_bridgeschemeDataTable();
        private dsTordeLix.bb_bridgeschemeDataTable bb_bridgeschemeSelected = new dsTordeLix.bb_bridgeschemeDataTable();
        private dsTordeLix.bb_bridgeschemeDataTable bb_bridgeschemeUnselected = new dsTordeLix.bb_bridgeschemeDataTable();

        private dsTordeLix.bb_labelsDataTable bb_labels = new dsTordeLix.bb_labelsDataTable();
        private dsTordeLix.bb_languagesDataTable bb_languages = new dsTordeLix.bb_languagesDataTable();
        /// <summary>
        /// Language code read from bb_settings at construction, "NL" when absent; it filters the
        /// bridge scheme and currency queries.
        /// </summary>
        private string _languageId = "NL";
        private DataTable dtLeadsheets = new DataTable(bbLeadsheet);

        /// <summary>
        /// WorkingRow is a detached editable copy made with Newbb_fdfRow and added to DBDataTable
        /// only when a new definition is saved; OriginalRow is the list row it was copied from. A
        /// WorkingRow with OriginalRow null means a new, unsaved definition.
        /// </summary>
        private dsFDF.bb_fdfRow WorkingRow;
        private dsFDF.bb_fdfRow OriginalRow;

        /// <summary>
        /// Keys of the tab tooltip texts in htTeksten; ContentRendered reads the Text keys when it
        /// sets the tooltips.
        /// </summary>
        private string sFDFInfoHeader = "FDFInfoHeader";
        private string sFDFInfoText   = "FDFInfoText";
        private string sBridgeInfoHeader = "BridgeInfoHeader";
        private string sBridgeInfoText = "BridgeInfoText";
        private string sMiscInfoHeader = "MiscInfoHeader";
        private string sMiscInfoText = "MiscInfoText";
        private string sProgInfoHeader = "ProgInfoHeader";
        private string sProgInfoText   = "ProgInfoText";
        private string sBlokInfoHeader = "BlokInfoHeader";
        private string sBlokInfoText   = "BlokInfoText";

        private string sLeadsheetInfoHeader = "LeadsheetInfoHeader";
        private string sLeadsheetInfoText = "LeadsheetInfoText";

        // Variabelen FDF
        private bool inTBMain;
        /// <summary>
        /// Tab selected now and tab handled by the last completed tbMain_SelectionChanged run; when
        /// both are the same, the event did not come from a real tab switch.
        /// </summary>
        private TabItem currentPage;
        private TabItem previousPage;
        /// <summary>
        /// Text box whose fixed-length position text the popup edits; its text from before the
        /// popup opened is kept in sPopupReturnOriginalValue so a cancel can put it back.
        /// </summary>
        private TextBox PopupReturnValue;
        /// <summary>
        /// Set by the popup's Close button and read when the popup closes; opening the popup and
        /// pressing OK both clear it.
        /// </summary>
        private bool PopupCancel;
        // TreeView Bridge
        private Style tvStyleLevel1;
        private Style tvStyleLevel2;
        private Style tvStyleLevel3;

        /// <summary>
        /// MouseOverItem is the bridge tree item under the pointer for hover expansion,
        /// RightClickedItem the item the context menu acts on, BSRParentRow the tree item under
        /// which a newly inserted row appears, and BSRCurrentRow the item whose header is refreshed
        /// after an edit.
        /// </summary>
        private TreeViewItem MouseOverItem;
        private TreeViewItem DragOverItem;
        private TreeViewItem RightClickedItem;
        private TreeViewItem BSRParentRow;
        private TreeViewItem BSRCurrentRow;

        /// <summary>
        /// settingsSQL reads the settings table, whose first row is used as the single settings
        /// record; lockSQL lists the rows held in bb_lock.
        /// </summary>
        private string settingsSQL = "SELECT * FROM bb_settings";
        private string lockSQL = "SELECT ComputerName, TableName, currentID FROM bb_lock";

        /// <summary>
        /// Bridge scheme row being edited or inserted through the bridge popup.
        /// </summary>
        private dsTordeLix.bb_bridgeschemeRow currentBSRRow;
        /// <summary>
        /// The {0} placeholder takes the language code; rows with bridge code '-1' are always left
        /// out, and a scheme import leaves them in the database.
        /// </summary>
        private string BridgeSchemeSQL = "SELECT * FROM bb_bridgescheme where BridgeCode != '-1' and LanguageID = '{0}' ORDER BY BridgeCode";

        private Point RightButtonClickedAt;
        private string sPopupReturnOriginalValue = "";

        private string currentTurnOver = "N";
        /// <summary>
        /// Tree level, 1 to 3, of the row being inserted; chosen by the context menu handlers and
        /// used to pick the item style when the new node is added.
        /// </summary>
        private int currentLevel = 1;
        /// <summary>
        /// Configuration key under which the folder last used for bridge scheme import and export
        /// is remembered.
        /// </summary>
        private BRANODEX.Configuration.Setter _imExportPathSetter = new BRANODEX.Configuration.Setter("ImExportPad");


        #region Miscellaneous
        /// <summary>
        /// Currency names for the current language, the settings record and the lock list, all used
        /// by the settings tab.
        /// </summary>
        private dsTordeLix.bb_currencydescriptionDataTable bb_currencydescription = new dsTordeLix.bb_currencydescriptionDataTable();
        private dsTordeLix.bb_settingsDataTable bb_settings = new dsTordeLix.bb_settingsDataTable();
        private dsTordeLix.bb_lockDataTable bb_lock = new dsTordeLix.bb_lockDataTable();

        private string sMsgSettingsNotFound = "msgSettingsNotFound";
        /// <summary>
        /// Unlike the other message fields, these two hold the Dutch text itself and are shown
        /// directly, not looked up in htTeksten.
        /// </summary>
        private string sMsgLanguageDuplicate = "De afkorting wordt al gebruikt. Voer een andere (unieke) afkorting in.";
        private string sMsgLanguageNotEmpty = "De afkorting mag niet leeg zijn.";
        private string msgNoSettingsInstalled = "msgNoSettingsInstalled";
        /// <summary>
        /// Selects between inserting a new language and updating langRow in the language popup's OK
        /// handler; set true when the insert menu opens.
        /// </summary>
        private bool bInsertLanguage = true;
        #endregion
        #region Leadsheets
        /// <summary>
        /// Language row whose columns form the update key when bInsertLanguage is false.
        /// </summary>
        dsTordeLix.bb_languagesRow langRow;
        #endregion
        #region Leadsheet
        private string sMsgEmptyName = "msgEmptyName";
        private string sMsgUniqueName = "msgUniqueName";
        private string sMsgOneError = "msgOneError";
        private string sMsgMoreErrors = "msgMoreErrors";

        private string sMsgDefinitieAccount = "msgDefinitieAccount";
        private string sMsgDefinitieDescription = "msgDefinitieDescription";
        private string sMsgDefinitieDebet = "msgDefinitieDebet";
        private string sMsgDefinitieCredit = "msgDefinitieCredit";
        #endregion
        #region Bridgeschema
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
        #endregion
        #region Voortgang en Blokkeringen
        /// <summary>
        /// Red brush that marks the leadsheet code label when a move is tried without a code;
        /// currentForeBrush keeps the label's normal brush so the next rebuild can restore it.
        /// </summary>
        private System.Windows.Media.SolidColorBrush red = new System.Windows.Media.SolidColorBrush(Colors.Red);
        private System.Windows.Media.SolidColorBrush currentForeBrush;
        /// <summary>
        /// Load-once flags for the leadsheet and progress tabs; the refresh handler clears them.
        /// </summary>
        private bool bLeadsheetTabInitialized;
        private bool bProgressTabInitialized;

        /// <summary>
        /// DTProgress holds one row per company with the sixteen string columns built in
        /// InitializeProgressTab; DTBlocked holds the blocked periods offered for release.
        /// </summary>
        private DataTable DTProgress = new DataTable();
        private DataTable DTBlocked = new DataTable();

        /// <summary>
        /// Year and period filters for the blocked list; 0 means no filter on that field.
        /// </summary>
        private int GekozenJaar;
        private int GekozenPeriode;
        /// <summary>
        /// The filter combo boxes, taken from the sender the first time each drop-down opens; their
        /// selection handlers return at once until then.
        /// </summary>
        private ComboBox FilterJaar;
        private ComboBox FilterPeriode;
        #endregion

        /// <summary>
        /// Leadsheet codes of the chosen template plus a computed Gekoppeld column; disposed and
        /// set to null when no template is selected.
        /// </summary>
        private DataTable LeadsheetRubrieken;
        /// <summary>
        /// Re-entry guard for cmbLeadsheetCode_SelectionChanged, also cleared by the drop-down
        /// closed handlers and by a template change.
        /// </summary>
        private bool inInitLeadsheet;
        /// <summary>
        /// Tree in which the current left-button press started, so drag-over and drop can tell a
        /// move to the other tree from a drop back onto the source.
        /// </summary>
        private BRANODEX.TreeViewData tvdCurrent;

        #region Licensing
        /// <summary>
        /// Keys of the licence messages; their texts are added in frmMain_Loaded.
        /// </summary>
        private string sMsgNoLicense = "sMsgNoLicense";
        private string sMsgLicenseInvalidKey = "sMsgLicenseInvalidKey";
        private string sMsgLicenseDate = "sMsgLicenseDate";
        private string sMsgLicenseNoFile = "sMsgLicenseNoFile";
        private string sMsgLicenseInvalidModule = "sMsgLicenseInvalidModule";
        private string sMsgLicenseExpired = "sMsgLicenseExpired";
        private string sMsgLicenseAlmostExpired = "sMsgLicenseAlmostExpired";
        #endregion
        #region Export/Import
        /// <summary>
        /// Keys of the definition import and export summaries, which are composite format strings
        /// filled with counts.
        /// </summary>
        private string msgImportDone = "msgImportDone";
        private string msgExportDone = "msgExportDone";
        #endregion

        public string sVersionString = "";
        #endregion
        #region Startup
        /// <summary>
        /// Creates the window as a standalone main window.
        /// </summary>
        public frmMain()
        {
            this.initFrmMain();
        }
        /// <summary>
        /// Creates the window, as a sub-window when AsSubWindow is true, which hides the launcher
        /// button in ContentRendered.
        /// </summary>
        public frmMain(bool AsSubWindow, int currentFdf = 0)
        {
            this.bIsSubWindow = AsSubWindow;
            this.CurrentFdf = currentFdf;
            this.initFrmMain();
        }
        private void initFrmMain()
        {
            // Logging depends only on whether Application.log exists in the current working
            // folder.
            if (File.Exists("./Application.log"))
                DoLogging = true;
            else
                DoLogging = false;

            MISC.Logging("InitializeComponent ...", this.DoLogging);
            InitializeComponent();
            // InitializeComponent wires these handlers from the XAML; they are detached so the
            // data loading that follows does not fire them. InitializeFDFTab attaches the list
            // handler again and a fixed-length double-click attaches the two position handlers.
            lvwFDF.SelectionChanged -= new SelectionChangedEventHandler(this.lvwFDF_SelectionChanged);
            this.txtToPosition.TextChanged -= new TextChangedEventHandler(this.txtToPosition_TextChanged);
            this.txtFromPosition.TextChanged -= new TextChangedEventHandler(this.txtFromPosition_TextChanged);
            // One database object, built from the configured ODBC connection string, serves every
            // query in the window.
            DB = new BRANODEX.DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);
            // The condition "1 = 1" matches any settings row, and "NL" is used when no language is
            // stored.
            _languageId = DB.GetValue("LanguageID", "bb_settings", "1 = 1", "NL").ToString();
            MISC.Logging("... InitializeComponent", this.DoLogging);
        }
        void frmMain_Loaded(object sender, RoutedEventArgs e)
        {
            MISC.Logging("Main loaded ...", this.DoLogging);

            // Looks up the login name for the person ID, quoted through SqlText; "0" is the
            // fallback when no row matches.
            this.sLoginID   = DB.GetValue("InlogNaam", "tblPersoneelEigen", " PersoonID = '" + SqlText(iPersoonID) + "'", "0").ToString();

            // Hashtable.Add throws on a key that is already present, so these additions rely on
            // Loaded running once per window and on every key field holding a different value,
            // which the fields above do.
            htTeksten.Add(sMsgWantToSave, "De gegevens zijn gewijzigd. Wilt u ze opslaan?");
            htTeksten.Add(sMsgChangedByAnotherUser, "De gegevens zijn, terwijl u hiermee bezig was, gewijzigd door een andere gebruiker. Wilt u ze toch opslaan en de gegevens van de andere gebruiker overschrijven?");
            htTeksten.Add(sMsgFormatStillUsed, "Deze format wordt nog gebruikt. Format is niet verwijderd;");
            htTeksten.Add(sFDFInfoHeader, "FDF's");
            htTeksten.Add(sFDFInfoText, "De Financial Data Formats zijn importdefinities voor saldibalansen uit o.a. boekhoudpakketten. Zij beschrijven hoe de verschillende boekhoudpakketten hun bestanden samenstellen zodat TordeLix ze weer in kan lezen. Omdat er vele pakketten zijn en er steeds pakketten bijkomen heeft u hier de mogelijkheid zelf zo'n definitie samen te stellen zonder dat er specialisten ingeschakeld hoeven te worden.");
            htTeksten.Add(sBridgeInfoHeader, "Brugschema");
            htTeksten.Add(sBridgeInfoText, "Het brugschema dient om alle rekeningnummer uit de saldibalans van een klant om  te zetten naar de subcodering die op kantoor gebruikt wordt. Deze subcodering sluitweer aan op de subcodering in PM-Report. Hiermee wordt bewerkstelligt dat alle rapportages komende van dit accountantskantoor er eensluidend uitzien. Bij elke klant waarvan de saldibalans ingelezen gaat worden moet hun rekeningschema éénmalig aan deze brugstaat gekoppeld worden.");
            htTeksten.Add(sMiscInfoHeader, "Diversen");
            htTeksten.Add(sMiscInfoText, "Verschillende instellingen waardoor de gebruiker makkelijker met de applicatie om kan gaan.  Zo kunnen zowel de valuta als de talen per PC (of gebruiker) ingesteld worden. Al deze velden, behalve de PC taal en de PC valuta, worden in de database vastgelegd waardoor alle gebruikers altijd op dezelfde manier werken. In landen waar meerdere talen van toepassing zijn kunnen de de applicatie zo instellen dat alleen voor hun een bepaalde taal of valuta gebruikt wordt. Deze twee instellingen hebben verder geen invloed op de werking van TordeLix.");
            htTeksten.Add(sProgInfoHeader, "Voortgang");
            htTeksten.Add(sProgInfoText, "Met de voortgang kan men zien voor welke klant welke perioden al zijn ingelezen en welke perioden er nog moeten gebeuren. Er moet een jaar opgegeven worden en ook de perioden binnen dat jaar waarvan de voortgang gecontroleerd moet worden, het systeem laat dan alleen de gekozen perioden zien." + Environment.NewLine + Environment.NewLine + "LET OP: " + Environment.NewLine +"Deze voortgang heeft niets te maken met de module voortgang die in PM-Record zit. Deze voortgang geeft alleen maar een inzicht in de ingelezen cijfers per bedrijf en per periode.");
            htTeksten.Add(sBlokInfoHeader, "Periodes deblokkeren");
            htTeksten.Add(sBlokInfoText, "In TordeLix kunnen perioden bij bedrijven geblokkeerd worden. Soms is het nodig om die blokkering op te heffen omdat het per ongeluk gedaan was, of omdat er toch nog onvoorziene wijzigingen moeten plaatsvinden, e.d. middels dit tabblad kan een periode bij een bedrijf weer gedeblokkeerd worden. Hierna kunnen de gegevens in die periode voor dat bedrijf weer gewoon gemuteerd worden. ");
            htTeksten.Add(sLeadsheetInfoHeader, "Leadsheets");
            htTeksten.Add(sLeadsheetInfoText, "Hier kunnen de subcodes gekoppeld worden aan de leadsheetcodes.  Doormiddel van deze koppeling kunnen de leadsheets samengesteld worden. In de vorige versie werden de leadsheetcodes gekoppeld aan het rekeningschema van de klant, daardoor moest er bij bij ieder nieuw rekeningschema of nieuwe klant opnieuw een koppeling gelegd worden tussen de gebruikte rekeningen en de leadsheetcodes. Door ze nu te koppelen aan de subcodes in de  brugstaat is deze stap niet meer nodig en worden de leadsheetcodes automatisch gekoppeld op het moment dat de brugstaat wordt gekoppeld.");

            htTeksten.Add(sMsgEmptyName, "De naam van de Format moet gevuld zijn");
            htTeksten.Add(sMsgUniqueName, "Elk Financial Data Format moet een unieke naam hebben");
            htTeksten.Add(sMsgOneError, "Er is de volgende fout opgetreden:");
            htTeksten.Add(sMsgSubCodeStillUsed, "De volgende leadsheetcode wordt nog gebruikt. Deze is dus niet verwijderd. ");
            htTeksten.Add(sMsgMoreErrors, "Er zijn de volgende fouten opgetreden:");
            htTeksten.Add(sMsgDefinitieAccount, "De importdefinitie voor het rekeningnummer is leeg");
            htTeksten.Add(sMsgDefinitieDescription, "De importdefinitie voor de omschrijving is leeg");
            htTeksten.Add(sMsgDefinitieDebet, "De importdefinitie voor het debetbedrag is leeg");
            htTeksten.Add(sMsgDefinitieCredit, "De importdefinitie voor het creditbedrag is leeg");
            htTeksten.Add(sMsgSettingsNotFound, "Het programma om de instellingen aan te passen staat niet op uw computer geinstalleerd. Via de PM-UpdateManager kunt u het installeren.");
            htTeksten.Add(sMsg3Levels, "In deze versie zijn 3 niveaux van subcodes het maximum.");
            htTeksten.Add(sMsgBridgeCodeStillUsed, "Deze brugcode wordt nog gebruikt. De regel is NIET verwijderd!");
            htTeksten.Add(sMsgAccountExists, "Brugschemarekening bestaat al. Overschrijven?");
            htTeksten.Add(sMsgFileExists, "Bestand bestaat al. Overschrijven?");
            htTeksten.Add(sMsgBBNotFound, "TordeLix niet gevonden. Neem contact op met de helpdesk");
            htTeksten.Add(sMsgFileNotExists, "Bestand bestaat niet. Import geannuleerd.");
            htTeksten.Add(sMsgFileSaved, "Bestand is opgeslagen.");
            htTeksten.Add(sMsgFileInvalid, "Bestand heeft een onbekende/verkeerde indeling. Import geannuleerd.");
            htTeksten.Add(sMsgFileImported, "Bestand is geïmporteerd.");
            // The licence texts end with a contact line, and the near-expiry text has a {0}
            // placeholder for the number of days left.
            htTeksten.Add(sMsgNoLicense, "U heeft geen licentie om TordeLix te mogen gebruiken. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseExpired, "Uw licentie om TordeLix te mogen gebruiken is verlopen. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseAlmostExpired, "Uw licentie verloopt over {0} dagen. Neem contact op de helpdesk. om uw licentie te verlengen." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(msgNoSettingsInstalled, "PM-Instellingen is niet geïnstalleerd");
            htTeksten.Add(sMsgLicenseInvalidKey, "De sleutel in het licentiebestand is ongeldig of de versie van het licentiebestand is niet goed. Haal een nieuw licentiebestand op. Als dit niet werkt neem dan contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseInvalidModule, "De module kan niet gevonden worden in het licentiebestand. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseNoFile, "Uw licentiebestand is niet gevonden. Haal het op vie de updatemanager. Heeft u nog geen kicentie neem dan contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            htTeksten.Add(sMsgLicenseDate, "Uw syteemdatum is teruggezet, daardoor kan de licentie niet gecontroleerd worden. Neem contact op de helpdesk." + Environment.NewLine + Environment.NewLine + "http://www.vendor.example");
            // Placeholders {0} to {3} take the statement count, duplicates, failures and
            // successes, each right-aligned in 20 characters; btnImportFDF_Click supplies the
            // numbers.
            htTeksten.Add(msgImportDone, "De import van de fdf's is klaar." + Environment.NewLine + Environment.NewLine + "{0,20} fdf's in het bestand," + Environment.NewLine + "{1,20} dubbele (id en naam) fdf's - niet gïmporteerd," + Environment.NewLine + "{2,20} foute fdf's en" + Environment.NewLine + "{3,20} fdf's succesvol geïmporteerd.");
            // {0} receives the number of definitions written to the file.
            htTeksten.Add(msgExportDone, "De export van de fdf's is succesvol afgerond ({0} fdf's geëxporteerd).");

            MISC.Logging("... Translate ...", this.DoLogging);

        }

        /// <summary>
        /// Eerste keer dat het window geladen is
        /// </summary>
        private void frmMainX_ContentRendered(object sender, EventArgs e)
        {
            // ContentRendered comes after Loaded, so htTeksten is already filled when the messages
            // below are read. In sub-window mode the launcher button is hidden.
            this.btnBedrijven.Visibility = bIsSubWindow ? Visibility.Collapsed : Visibility.Visible;

            // Each licence reader exception has its own message, after which Close is requested; a
            // failed read leaves Lic null, so the null check below ends the method.
            try
            {
                Lic = LicentieService.Current.GetLicentie(LicentieID.TordeLix);
            }
            catch (LicentieReader.LicenseInitializationException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgLicenseNoFile].ToString(), this);
                this.Close();
            }
            catch (LicentieReader.InvalidModuleException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgLicenseInvalidModule].ToString(), this);
                this.Close();
            }
            catch (LicentieReader.LicenseInvalidKeyException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgLicenseInvalidKey].ToString(), this);
                this.Close();
            }
            catch (LicentieReader.SystemDateException)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgLicenseDate].ToString(), this);
                this.Close();
            }

            if (Lic == null)
                return;

            // An invalid licence shows the no-licence text and a licence with a warning shows the
            // reader's own message; both then request Close.
            if (!Lic.IsValid)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgNoLicense].ToString(), this);
                this.Close();
            }

            if (Lic.HasWarning == true)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(Lic.InformationMessage, this);
                this.Close();
            }

            // Records the tab the XAML selected, before the tab handler is attached.
            currentPage = tbMain.SelectedItem as TabItem;

            StringBuilder SB = new StringBuilder("");
            // Loads the bridge scheme for the current language once; InitializeBridgeSchemeTab
            // builds its tree from this table.
            SB.AppendFormat(BridgeSchemeSQL, _languageId);
            DB.GetData(SB.ToString(), bb_bridgescheme);

            // The tab handler is attached only now and is also called directly, because assigning
            // the definition tab raises no event when that tab is already selected; if the
            // assignment did raise it, previousPage already equals the definition tab and the
            // direct call returns at once.
            tbMain.SelectionChanged += new SelectionChangedEventHandler(tbMain_SelectionChanged);
            tbMain.SelectedItem = this.tabFDF;

            tbMain_SelectionChanged(null, null);
            // Selecting the first definition fills the editor through the list's selection
            // handler; any exception from this assignment is ignored.
            try { lvwFDF.SelectedIndex = 0; }
            catch { }

            // Tab tooltips stay up for 25 seconds, and SplitToolTip breaks their long texts into
            // lines.
            ToolTipService.SetShowDuration(this.tabFDF, 25000);
            ToolTipService.SetShowDuration(this.tabBridgeScheme, 25000);
            ToolTipService.SetShowDuration(this.tabMiscelaneaous, 25000);
            ToolTipService.SetShowDuration(this.tabLeadsheet, 25000);
            ToolTipService.SetShowDuration(this.tabProgress, 25000);
            ToolTipService.SetShowDuration(this.tabDeblock, 25000);

            this.tabFDF.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sFDFInfoText].ToString());
            this.tabBridgeScheme.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sBridgeInfoText].ToString());
            this.tabMiscelaneaous.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sMiscInfoText].ToString());
            this.tabLeadsheet.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sLeadsheetInfoText].ToString());
            this.tabProgress.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sProgInfoText].ToString());
            this.tabDeblock.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sBlokInfoText].ToString());

            // Clears any application-wide cursor override left from before the window appeared.
            System.Windows.Input.Mouse.OverrideCursor = null;
        }
        #endregion
        #region TabControl Changes
        private void tbMain_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Nothing is loaded when no ODBC connection string is configured.
            if (BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString.Length == 0)
                return;

            MISC.Logging("TabControlChanged ...", this.DoLogging);
            // SelectionChanged is a routed event, so selection changes in lists and combo boxes
            // inside a tab also reach this handler; when the selected tab is the one already
            // handled, the handler only resets the cursor and returns.
            this.currentPage = tbMain.SelectedItem as TabItem;
            if (this.currentPage == this.previousPage)
            {
                MISC.SetCursor(this, false);
                return;
            }

            // inTBMain blocks re-entry while a tab initialiser runs, and the handler is detached
            // for the same span.
            if (inTBMain)
            {
                MISC.SetCursor(this, false);
                return;
            }
            this.inTBMain = true;
            this.tbMain.SelectionChanged -= new SelectionChangedEventHandler(tbMain_SelectionChanged);

            // Leaving the definition tab with edits asks the save question, and the row is saved
            // only when the dialog returns OK; the editing pair is cleared afterwards in every
            // case, so unsaved edits are dropped.
            if (this.previousPage != null && this.previousPage.Name == "tabFDF"
                && this.WorkingRow != null && this.OriginalRow != null
                && RowChanged(WorkingRow, OriginalRow)
                && BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sMsgWantToSave].ToString(), MessageBoxButton.YesNo, this) == MessageBoxResult.OK)
            {
                SaveRowFDF(this.WorkingRow, this.OriginalRow);
            }
            WorkingRow = null;
            OriginalRow = null;
            // The refresh button is collapsed first and shown again only for the leadsheet,
            // progress and deblock tabs.
            this.btnRefresh.Visibility = Visibility.Collapsed;
            // The XAML tab names select the initialiser; a tab with any other name loads nothing.
            switch (this.currentPage.Name)
            {
                case "tabFDF":
                    this.InitializeFDFTab();
                    break;
                case "tabBridgeScheme":
                    this.InitializeBridgeSchemeTab();
                    break;
                case "tabMiscelaneaous":
                    this.InitializeMiscellaneousTab();
                    break;
                case "tabLeadsheet":
                    this.InitializeLeadsheetTab();
                    this.btnRefresh.Visibility = Visibility.Visible;
                    break;
                case "tabProgress":
                    this.InitializeProgressTab();
                    this.btnRefresh.Visibility = Visibility.Visible;
                    break;
                case "tabDeblock":
                    this.InitializeDeblockTab();
                    this.btnRefresh.Visibility = Visibility.Visible;
                    break;
            }

            // previousPage is updated only after the initialiser has finished, and only then is
            // the handler attached again.
            this.previousPage = tbMain.SelectedItem as TabItem;
            this.tbMain.SelectionChanged += new SelectionChangedEventHandler(tbMain_SelectionChanged);
            this.inTBMain = false;
            MISC.Logging("... TabControlChanged", this.DoLogging);

        }

        #endregion

        /// <summary>
        /// Doubles every single quote so the value can sit inside a quoted SQL literal; for example
        /// it's becomes it''s. A null value is returned as null.
        /// </summary>
        private static string SqlText(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// Starts TordeLix with the person ID when PM_TordeLix.exe is present locally.
        /// Otherwise it uses the parent folder's TordeLix.exe with the login, or with -PMR when
        /// no login was found.
        /// </summary>
        private void btnBedrijven_Click(object sender, RoutedEventArgs e)
        {
            Process process = new Process();

            // File.Exists resolves these relative paths against the working folder, not the folder
            // of this executable.
            if (System.IO.File.Exists("PM_TordeLix.exe"))
            {
                process.StartInfo.FileName = "..\\TordeLix.exe";
                process.StartInfo.Arguments = " -u " + iPersoonID;
            }
            else
            {
                if (System.IO.File.Exists("..\\TordeLix.exe"))
                {
                    process.StartInfo.FileName = "..\\TordeLix.exe";
                    if (sLoginID == "0")
                    {
                        process.StartInfo.Arguments = " -PMR ";
                    }
                    else
                    {
                        process.StartInfo.Arguments = " -m -u " + sLoginID + " -w " + sPassword;
                    }
                }
                else
                {
                    // With neither executable present an error is shown and no process is created.
                    BRANODEX.CompositeControls.Show.Dialog.Error(htTeksten[sMsgBBNotFound].ToString(), this);
                    return;
                }
            }

            // A Win32Exception from Start, for example when the file cannot be run, is shown as an
            // error instead of propagating.
            try
            {
                process.Start();
            }
            catch (System.ComponentModel.Win32Exception exc)
            {
                string foutmelding = exc.Message;
                BRANODEX.CompositeControls.Show.Dialog.Error(foutmelding, this);
            }

        }

        /// <summary>
        /// Starts the settings program from the working folder when it exists; otherwise shows an
        /// information message with no owner window.
        /// </summary>
        private void btnInstellingen_Click(object sender, RoutedEventArgs e)
        {
            if (System.IO.File.Exists("PM-Instellingen.exe"))
            {
                System.Diagnostics.Process.Start("PM-Instellingen.exe");
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[msgNoSettingsInstalled].ToString(), null);
            }
        }
        /// <summary>
        /// Shared by the refresh button and F5: clears the current tab's load flag and runs its
        /// initialiser again. The deblock tab has no flag and always reloads, and the bridge and
        /// settings tabs are not handled here.
        /// </summary>
        private void btnRefreshLeadsheet_Click(System.Object sender, System.Windows.RoutedEventArgs e)
        {
            string sName = currentPage.Name;

            if (sName        == "tabFDF")
            {
                this.bFDFTabInitialized = false;
                this.InitializeFDFTab();
            }
            else if (sName   == "tabLeadsheet")
            {
                this.bLeadsheetTabInitialized = false;
                this.InitializeLeadsheetTab();
            }
            else if (sName   == "tabProgress")
            {
                this.bProgressTabInitialized = false;
                this.InitializeProgressTab();
            }
            else if (sName   == "tabDeblock")
            {
                this.InitializeDeblockTab();
            }
        }

        /// <summary>
        /// F5 pressed anywhere in the window runs the same refresh as the button.
        /// </summary>
        private void frmMainX_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.F5)
            {
                this.btnRefreshLeadsheet_Click(null, null);
            }
        }

        private void cmdSluiten_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void cmdHelp_Click(object sender, RoutedEventArgs e)
        {
            MISC.PM_ShowHelp("https://help.vendor.example/pm-record/tordelix");
        }

        #region FDF Tab

        private void InitializeFDFTab()
        {
            MISC.Logging("InitializeFDFTab ...", this.DoLogging);
            // A first load, or one after refresh, import or export, reads the definitions again;
            // otherwise the list's selection handler is just run again to refresh the editor.
            if (!this.bFDFTabInitialized)
            {
                // The working copy is dropped and the list and format handlers are detached while
                // the list and the combo are rebuilt, so refilling fires no selection logic.
                this.WorkingRow = null;
                tbMain.SelectionChanged -= new SelectionChangedEventHandler(tbMain_SelectionChanged);
                lvwFDF.SelectionChanged -= new SelectionChangedEventHandler(lvwFDF_SelectionChanged);
                cmbFormat.SelectionChanged -= new SelectionChangedEventHandler(cmbFormat_SelectionChanged);
                // FormatText is selected as an empty literal and filled in below from the format
                // combo.
                const string fdfSQL = "SELECT FDFID,          Format,\t\t\t   '' as FormatText,   FDFName,           InLine, Version, Macro,          Remark,         JournalCodeFormat, DescriptionFormat, AmountDebitFormat, AmountCreditFormat, RgsCodeFormat,          YearFormat,     PeriodFormat,      RBEFormat,         PriorityFormat,    RemarkFormat,      CodeFormat,          RecatFormat,    VisitedFormat,     GlobalTag,         RowTag,            LinkCharacter,           SkipLineFormat, HeaderLines,       NegativeCredit,    DecimalPoint,      NumberOfSheets FROM     bb_fdf ORDER BY FDFName";

                // The list is unbound while the table is cleared and refilled, then bound again.
                lvwFDF.DataContext = null;
                DBDataTable.Clear();
                DB.GetData(fdfSQL, DBDataTable);
                lvwFDF.DataContext = DBDataTable;

                // The combo order defines the Format codes, index = Format - 1: 1 is XML, 2 Text,
                // 3 Fixed length and 4 Excel. SetFDFFields, cmbFormat_SelectionChanged and the
                // position popup all rely on this order.
                cmbFormat.Items.Clear();
                ComboBoxItem Fmt1 = new ComboBoxItem();
                ComboBoxItem Fmt2 = new ComboBoxItem();
                ComboBoxItem Fmt3 = new ComboBoxItem();
                ComboBoxItem Fmt4 = new ComboBoxItem();
                Fmt1.Content = "XML";
                Fmt2.Content = "Text";
                Fmt3.Content = "Fixed length";
                Fmt4.Content = "Excel";
                cmbFormat.Items.Add(Fmt1);
                cmbFormat.Items.Add(Fmt2);
                cmbFormat.Items.Add(Fmt3);
                cmbFormat.Items.Add(Fmt4);

                // Each row's display text is the combo item at Format - 1, so a Format outside 1
                // to 4 makes this lookup throw.
                foreach (dsFDF.bb_fdfRow fRow in DBDataTable.Rows)
                {
                    ComboBoxItem Item = cmbFormat.Items[fRow.Format - 1] as ComboBoxItem;
                    fRow.FormatText = Item.Content.ToString();
                }
                // The list and format handlers are attached again only once the data is in place.
                lvwFDF.SelectionChanged += new SelectionChangedEventHandler(this.lvwFDF_SelectionChanged);
                cmbFormat.SelectionChanged += new SelectionChangedEventHandler(this.cmbFormat_SelectionChanged);
                tbMain.SelectionChanged -= new SelectionChangedEventHandler(tbMain_SelectionChanged);
                this.bFDFTabInitialized = true;
            }
            else
            {
                this.lvwFDF_SelectionChanged(null, null);
            }
            MISC.Logging("... InitializeFDFTab", this.DoLogging);
        }
        /// <summary>
        /// Compares two rows column by column, by index, through their string forms, so both must
        /// share the same schema; DBNull and an empty string both render as "" and count as equal.
        /// Returns true at the first difference.
        /// </summary>
        private bool RowChanged(DataRow WR, DataRow OR)
        {
            for (int i = 0; i < OR.ItemArray.Length; i++)
            {
                if (OR.ItemArray[i].ToString() != WR.ItemArray[i].ToString())
                    return true;
            }
            return false;
        }
        private bool SaveRowFDF(dsFDF.bb_fdfRow rowToStore)
        {
            // FDFID and the display-only FormatText column are taken out before the insert, and
            // the value InsertRecord returns becomes the working row's FDFID.
            Hashtable iHash = this.CopyDataRowToHashTable(rowToStore);
            iHash.Remove("FDFID");
            iHash.Remove("FormatText");
            this.WorkingRow.FDFID = this.DB.InsertRecord("bb_fdf", iHash);
            // On a database error the messages are shown and the row remains unsaved in
            // WorkingRow.
            if (this.DB.DbError())
            {
                DB.GetErrorMessages(true);
                return false;
            }
            // Only after a successful insert is the working copy added to the list's table; its
            // new FDFID is then used to find and select it.
            DBDataTable.Rows.Add(WorkingRow);

            DBDataTable.AcceptChanges();
            foreach (dsFDF.bb_fdfRow fRow in DBDataTable.Rows)
            {
                if (fRow.FDFID == WorkingRow.FDFID)
                {
                    lvwFDF.SelectedItem = fRow;
                }
            }
            // Leaves insert mode: the list is enabled again, the working copy dropped and the
            // selection handler builds a fresh copy from the selected row.
            this.lvwFDF.IsEnabled = true;
            this.WorkingRow = null;
            this.btnCancel.Visibility = Visibility.Collapsed;
            this.lvwFDF_SelectionChanged(null, null);

            return true;
        }
        /// <summary>
        /// Validates the working row, then updates an existing definition when Orig is given or
        /// inserts a new one when it is null. Returns false on a validation failure, a declined
        /// overwrite or a database error.
        /// </summary>
        private bool SaveRowFDF(dsFDF.bb_fdfRow rowToStore, dsFDF.bb_fdfRow Orig)
        {
            if (rowToStore == null)
                return false;

            bool Go = true;
            Hashtable TableHash = null;
            int nrErrors = 0;
            string sErrorMesssage = "";

            // Each failed check adds a line to the message and raises the counter, so every
            // problem is reported in one dialog.
            if (rowToStore.FDFName.Trim() == "")
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgEmptyName]; ;
                nrErrors++;
            }
            // Uniqueness of the name is checked only for new definitions; GetValue returns the "-"
            // fallback when no row has that name.
            if (Orig == null && this.DB.GetValue("FDFName", "bb_fdf", "FDFName = '" + SqlText(this.WorkingRow.FDFName) + "'", "-").ToString() != "-")
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgUniqueName]; ;
                nrErrors++;
            }
            // The column definitions for account number, description, debit and credit are
            // required; null, empty or whitespace-only text fails.
            if (rowToStore.JournalCodeFormat == null || rowToStore.JournalCodeFormat.Trim().Length == 0)
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgDefinitieAccount]; ;
                nrErrors++;
            }
            if (rowToStore.DescriptionFormat == null || rowToStore.DescriptionFormat.Trim().Length == 0)
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgDefinitieDescription]; ;
                nrErrors++;
            }
            if (rowToStore.AmountDebitFormat == null || rowToStore.AmountDebitFormat.Trim().Length == 0)
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgDefinitieDebet]; ;
                nrErrors++;
            }
            if (rowToStore.AmountCreditFormat == null || rowToStore.AmountCreditFormat.Trim().Length == 0)
            {
                sErrorMesssage += Environment.NewLine + " - " + this.htTeksten[sMsgDefinitieCredit]; ;
                nrErrors++;
            }
            // The decimal separator is trimmed and cut to its first character; for example " ., "
            // becomes ".".
            if (rowToStore.IsDecimalPointNull() == false)
            {
                rowToStore.DecimalPoint = rowToStore.DecimalPoint.Trim();
                if (rowToStore.DecimalPoint.Length > 1)
                    rowToStore.DecimalPoint = rowToStore.DecimalPoint.Substring(0, 1);
            }
            // One error takes the singular heading, two or more the plural one.
            if (nrErrors > 0)
            {
                string sErrorMessage = this.htTeksten[sMsgOneError].ToString();
                if (nrErrors > 1)
                    sErrorMessage = this.htTeksten[sMsgMoreErrors].ToString();
                sErrorMessage = sErrorMessage + Environment.NewLine + sErrorMesssage;
                BRANODEX.CompositeControls.Show.Dialog.Error(sErrorMessage, this);
                return false;
            }

            // The original values go to CheckRowChanged; when it reports that the stored row
            // differs, the user must confirm overwriting, and No stops the save.
            if (Orig != null)
            {
                TableHash = this.CopyDataRowToHashTable(Orig);
                TableHash.Remove("FormatText");
                if (this.DB.CheckRowChanged("bb_fdf", TableHash))
                {
                    if (BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sMsgChangedByAnotherUser].ToString(), MessageBoxButton.YesNo, this) == MessageBoxResult.No)
                        Go = false;
                }
                if (Go == true)
                {
                    Hashtable DataRec = this.CopyDataRowToHashTable(rowToStore);
                    Hashtable KeyRec = new Hashtable();

                    // FDFID serves as the update key rather than a value to write, and FormatText
                    // is display-only.
                    DataRec.Remove("FDFID");
                    DataRec.Remove("FormatText");
                    if (DataRec.Contains("______"))
                    {
                        DataRec.Remove("______");
                    }
                    KeyRec.Add("FDFID", rowToStore.FDFID);
                    DB.UpdateRecords("bb_fdf", DataRec, KeyRec);
                    if (this.DB.DbError())
                    {
                        DB.GetErrorMessages(true);
                        return false;
                    }
                    // After the update OriginalRow takes the saved values, except FDFID, so
                    // RowChanged finds no difference until the next edit.
                    foreach (DataColumn Column in WorkingRow.Table.Columns)
                    {
                        if (Column.ColumnName != "FDFID")
                            OriginalRow[Column] = WorkingRow[Column];
                    }
                    DBDataTable.AcceptChanges();
                    return true;
                }
                else
                    return false;
            }
            else
            {
                // A new definition goes to the insert overload.
                return SaveRowFDF(rowToStore);
            }
        }
        /// <summary>
        /// Builds a map from column name to value for every column, DBNull values included, in the
        /// form the DataBase insert, update and change-check calls take.
        /// </summary>
        private Hashtable CopyDataRowToHashTable(DataRow dr)
        {
            Hashtable iHash = new Hashtable();

            foreach (DataColumn Column in dr.Table.Columns)
            {
                iHash.Add(Column.ColumnName, dr[Column]);
            }
            return iHash;
        }
        private void lvwFDF_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Runs on list selection changes and is also called directly with nulls to re-sync the
            // editor. It first offers to save pending edits: for an existing row only when it
            // differs from its original, for a new row always, saving only when the dialog returns
            // OK.
            this.SetFDFFields();

            if (this.WorkingRow != null && this.OriginalRow != null)
            {
                if (this.RowChanged(WorkingRow, OriginalRow)
                     && BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sMsgWantToSave].ToString(), MessageBoxButton.YesNo, this) == MessageBoxResult.OK)
                {
                    this.SaveRowFDF(this.WorkingRow, this.OriginalRow);
                }
            }
            else if (WorkingRow != null && OriginalRow == null)
            {
                if (BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sMsgWantToSave].ToString(), MessageBoxButton.YesNo, this) == MessageBoxResult.OK)
                {
                    SaveRowFDF(this.WorkingRow, null);
                }
            }

            // The list row now selected becomes OriginalRow; with nothing selected the method
            // stops and the editor keeps what the first SetFDFFields call showed.
            this.OriginalRow = MISC.GetSelectedDataRowFromListView(lvwFDF) as dsFDF.bb_fdfRow;
            if (OriginalRow == null)
                return;

            // An existing WorkingRow object is reused, so after a save the same detached row
            // receives the next row's values; every column, FDFID included, is copied.
            if (WorkingRow == null)
                WorkingRow = this.DBDataTable.Newbb_fdfRow();

            foreach (DataColumn Column in DBDataTable.Columns)
            {
                this.WorkingRow[Column.ColumnName] = this.OriginalRow[Column.ColumnName];
            }

            // Shows the new copy, with InSetFDFFields stopping the change handlers from writing it
            // back.
            this.SetFDFFields();
        }
        private void SetFDFFields()
        {
            this.InSetFDFFields = true;
            // With no working row every field is blanked and the format combo left without a
            // selection.
            if (this.WorkingRow == null)
            {
                txtName.Text                    = "";
                txtRemark.Text                  = "";
                txtVersie1.Text                 = "";

                cmbFormat.SelectedIndex         = -1;
                chkInLine.IsChecked             = false;
                txtMacro.Text                   = "";

                txtLedgerNumber.Text            = "";
                txtDescription.Text             = "";
                txtDebet.Text                   = "";

                txtCredit.Text                  = "";
                txtRgsCodeFormat.Text           = "";

                txtYear.Text                    = "";
                txtPeriod.Text                  = "";
                txtRBE.Text                     = "";
                txtPriority.Text                = "";
                txtRemarkCol.Text               = "";
                txtCode.Text                    = "";
                txtRecat.Text                   = "";
                txtVisited.Text                 = "";

                txtXMLGlobalTag.Text            = "";
                txtXMLRowTag.Text               = "";
                txtLinkCharacter.Text           = "";
                txtSkipLine.Text                = "";
                txtHeaderLines.Text             = "";
                txtNumberOfSheets.Text          = "";

                txtDecimaal.Text                = "";
                chkNegativeCredit.IsChecked = false;

            }
            else
            {
                // Text columns go through MISC.NullValue with "" as the fallback before they are
                // displayed.
                txtName.Text = MISC.NullValue(WorkingRow.FDFName, "").ToString();
                txtRemark.Text = MISC.NullValue(WorkingRow.Remark, "").ToString();
                txtVersie1.Text = MISC.NullValue(WorkingRow.Version, "").ToString();

                ((ComboBoxItem)cmbFormat.Items[WorkingRow.Format - 1]).IsSelected = true;
                // The inline box is ticked unless the stored value is "N"; a null value becomes ""
                // and so also shows as ticked.
                chkInLine.IsChecked = MISC.NullValue(WorkingRow.InLine, "").ToString() == "N" ? false : true;
                txtMacro.Text = MISC.NullValue(WorkingRow.Macro, "").ToString();

                txtLedgerNumber.Text = MISC.NullValue(WorkingRow.JournalCodeFormat, "").ToString();
                txtDescription.Text = MISC.NullValue(WorkingRow.DescriptionFormat, "").ToString();
                txtDebet.Text = MISC.NullValue(WorkingRow.AmountDebitFormat, "").ToString();

                txtCredit.Text = MISC.NullValue(WorkingRow.AmountCreditFormat, "").ToString();
                txtRgsCodeFormat.Text = MISC.NullValue(WorkingRow.RgsCodeFormat, "").ToString();

                txtYear.Text = MISC.NullValue(WorkingRow.YearFormat, "").ToString();
                txtPeriod.Text = MISC.NullValue(WorkingRow.PeriodFormat, "").ToString();
                txtRBE.Text = MISC.NullValue(WorkingRow.RBEFormat, "").ToString();
                txtPriority.Text = MISC.NullValue(WorkingRow.PriorityFormat, "").ToString();
                txtRemarkCol.Text = MISC.NullValue(WorkingRow.RemarkFormat, "").ToString();
                txtCode.Text = MISC.NullValue(WorkingRow.CodeFormat, "").ToString();
                txtRecat.Text = MISC.NullValue(WorkingRow.RecatFormat, "").ToString();
                txtVisited.Text = MISC.NullValue(WorkingRow.VisitedFormat, "").ToString();

                txtXMLGlobalTag.Text = MISC.NullValue(WorkingRow.GlobalTag, "").ToString();
                txtXMLRowTag.Text = MISC.NullValue(WorkingRow.RowTag, "").ToString();
                txtLinkCharacter.Text = MISC.NullValue(WorkingRow.LinkCharacter, "").ToString();
                txtSkipLine.Text = MISC.NullValue(WorkingRow.SkipLineFormat, "").ToString();
                // HeaderLines is shown as stored, a null sheet count shows as "0" and a missing
                // decimal separator shows as a comma.
                txtHeaderLines.Text = WorkingRow.HeaderLines.ToString();
                txtNumberOfSheets.Text = WorkingRow.IsNumberOfSheetsNull() ? "0" : WorkingRow.NumberOfSheets.ToString();
                txtDecimaal.Text = MISC.NullValue(WorkingRow.DecimalPoint, ",").ToString();
                chkNegativeCredit.IsChecked = (bool)(MISC.NullValue(WorkingRow.NegativeCredit, false));
            }
            // Cleared last, so edits made from here on reach WorkingRow.
            this.InSetFDFFields = false;
        }
        /// <summary>
        /// Saves the working copy; with OriginalRow null the save takes the insert path.
        /// </summary>
        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            this.SaveRowFDF(this.WorkingRow, this.OriginalRow);
        }

        private void TextBox_TextChanged(object sender, TextChangedEventArgs eventArgs)
        {
            // One handler serves every definition text box, and the sender picks the WorkingRow
            // column it writes; nothing is written without a working row or while SetFDFFields
            // fills the controls.
            if (WorkingRow != null && InSetFDFFields == false)
            {
                TextBox theTextBox = sender as TextBox;
                // Numeric boxes pass through ToInteger, so text that is not a whole number is
                // stored as 0; "3x" stores 0.
                if (theTextBox == txtCode)
                    WorkingRow.CodeFormat = txtCode.Text;
                else if (theTextBox == txtCredit)
                    WorkingRow.AmountCreditFormat = txtCredit.Text;
                else if (theTextBox == txtDebet)
                    WorkingRow.AmountDebitFormat = txtDebet.Text;
                else if (theTextBox == txtDecimaal)
                    WorkingRow.DecimalPoint = txtDecimaal.Text;
                else if (theTextBox == txtDescription)
                    WorkingRow.DescriptionFormat = txtDescription.Text;
                else if (theTextBox == txtHeaderLines)
                    WorkingRow.HeaderLines = ToInteger(this.txtHeaderLines.Text);
                else if (theTextBox == txtLedgerNumber)
                    WorkingRow.JournalCodeFormat = txtLedgerNumber.Text;
                else if (theTextBox == txtRgsCodeFormat)
                    WorkingRow.RgsCodeFormat = txtRgsCodeFormat.Text;
                else if (theTextBox == txtLinkCharacter)
                    WorkingRow.LinkCharacter = txtLinkCharacter.Text;
                else if (theTextBox == txtMacro)
                    WorkingRow.Macro = txtMacro.Text;
                else if (theTextBox == txtName)
                    WorkingRow.FDFName = txtName.Text;
                else if (theTextBox == txtNumberOfSheets)
                    WorkingRow.NumberOfSheets = ToInteger(this.txtNumberOfSheets.Text);
                else if (theTextBox == txtPeriod)
                    WorkingRow.PeriodFormat = this.txtPeriod.Text;
                else if (theTextBox == txtPriority)
                    WorkingRow.PriorityFormat = this.txtPriority.Text;
                else if (theTextBox == txtRBE)
                    WorkingRow.RBEFormat = this.txtRBE.Text;
                else if (theTextBox == txtRecat)
                    WorkingRow.RecatFormat = this.txtRecat.Text;
                else if (theTextBox == txtRemarkCol)
                    WorkingRow.RemarkFormat = this.txtRemarkCol.Text;
                else if (theTextBox == txtRemark)
                    WorkingRow.Remark = this.txtRemark.Text;
                else if (theTextBox == txtSkipLine)
                    WorkingRow.SkipLineFormat = this.txtSkipLine.Text;
                else if (theTextBox == txtVersie1)
                    WorkingRow.Version = this.txtVersie1.Text;
                else if (theTextBox == txtVisited)
                    WorkingRow.VisitedFormat = this.txtVisited.Text;
                else if (theTextBox == txtXMLGlobalTag)
                    WorkingRow.GlobalTag = this.txtXMLGlobalTag.Text;
                else if (theTextBox == txtXMLRowTag)
                    WorkingRow.RowTag = this.txtXMLRowTag.Text;
                else if (theTextBox == txtYear)
                    WorkingRow.YearFormat = this.txtYear.Text;
            }
        }
        /// <summary>
        /// Parses with int.TryParse in the current culture; empty, non-numeric or out-of-range text
        /// gives 0.
        /// </summary>
        private int ToInteger(string text)
        {
            int i;
            if (int.TryParse(text, out i))
                return i;
            else
                return 0;
        }
        /// <summary>
        /// Ticking a box sets InLine to "Y" or NegativeCredit to true on the working copy, under
        /// the same guards as the text handler.
        /// </summary>
        private void CheckBox_Checked(object sender, RoutedEventArgs eventArgs)
        {
            if (WorkingRow != null && InSetFDFFields == false)
            {
                CheckBox theCheckBox = sender as CheckBox;
                if (theCheckBox == this.chkInLine)
                    WorkingRow.InLine = "Y";
                else if (theCheckBox == this.chkNegativeCredit)
                    WorkingRow.NegativeCredit = true;
            }
        }

        /// <summary>
        /// Clearing a box stores "N" for InLine or false for NegativeCredit.
        /// </summary>
        private void CheckBox_Unchecked(object sender, RoutedEventArgs eventArgs)
        {
            if (WorkingRow != null && InSetFDFFields == false)
            {
                CheckBox theCheckBox = sender as CheckBox;
                if (theCheckBox == this.chkInLine)
                    WorkingRow.InLine = "N";
                else if (theCheckBox == this.chkNegativeCredit)
                    WorkingRow.NegativeCredit = false;
            }
        }
        private void cmbFormat_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // All format-specific controls are hidden first, so with no working row they stay
            // hidden.
            this.lblInline.Visibility = Visibility.Hidden;
            this.chkInLine.Visibility = Visibility.Hidden;
            this.lblXMLTags.Visibility = Visibility.Hidden;
            this.lblXMLRowTag.Visibility = Visibility.Hidden;
            this.txtXMLGlobalTag.Visibility = Visibility.Hidden;
            this.txtXMLRowTag.Visibility = Visibility.Hidden;

            this.lbl_NumberOfSheets.Visibility = Visibility.Hidden;
            this.txtNumberOfSheets.Visibility = Visibility.Hidden;
            this.lbl_LinkCharacter.Visibility = Visibility.Hidden;
            this.txtLinkCharacter.Visibility = Visibility.Hidden;

            if (WorkingRow == null)
                return;

            // A user choice, not a fill from SetFDFFields, stores the combo index + 1 as the
            // Format code; choosing Excel at index 3 stores 4.
            if (InSetFDFFields == false && cmbFormat.SelectedIndex > -1 )
            {
                this.WorkingRow.Format = cmbFormat.SelectedIndex + 1;
            }

            // XML (1) shows the inline option and both tag fields, Excel (4) the sheet count and
            // Text (2) the link character; Fixed length (3) shows none of them and uses the
            // position popup instead.
            if (this.WorkingRow.Format == 1)
            {
                this.lblInline.Visibility = Visibility.Visible;
                this.chkInLine.Visibility = Visibility.Visible;
                this.lblXMLTags.Visibility = Visibility.Visible;
                this.lblXMLRowTag.Visibility = Visibility.Visible;
                this.txtXMLGlobalTag.Visibility = Visibility.Visible;
                this.txtXMLRowTag.Visibility = Visibility.Visible;
            }
            else
            {
                this.lblInline.Visibility = Visibility.Hidden;
                this.chkInLine.Visibility = Visibility.Hidden;
                this.lblXMLTags.Visibility = Visibility.Hidden;
                this.lblXMLRowTag.Visibility = Visibility.Hidden;
                this.txtXMLGlobalTag.Visibility = Visibility.Hidden;
                this.txtXMLRowTag.Visibility = Visibility.Hidden;
            }

            if (WorkingRow.Format == 4)
            {
                this.lbl_NumberOfSheets.Visibility = Visibility.Visible;
                this.txtNumberOfSheets.Visibility = Visibility.Visible;
            }
            else
            {
                this.lbl_NumberOfSheets.Visibility = Visibility.Hidden;
                this.txtNumberOfSheets.Visibility = Visibility.Hidden;
            }

            if (WorkingRow.Format == 2)
            {
                this.lbl_LinkCharacter.Visibility = Visibility.Visible;
                this.txtLinkCharacter.Visibility = Visibility.Visible;
            }
            else
            {
                this.lbl_LinkCharacter.Visibility = Visibility.Hidden;
                this.txtLinkCharacter.Visibility = Visibility.Hidden;

            }
        }
        private void txtMouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Only fixed-length definitions (Format 3) open the position popup for the
            // double-clicked box. Its text is read as a from and to position with an optional
            // trailing 'a' or 'f', which ticks the matching box and is removed before splitting.
            if (this.WorkingRow.Format == 3)
            {
                // The position handlers are attached before the texts are set, so each assignment
                // below rewrites the target box; the text saved just after is what a cancel
                // restores.
                this.txtToPosition.TextChanged += new TextChangedEventHandler(txtToPosition_TextChanged);
                this.txtFromPosition.TextChanged += new TextChangedEventHandler(txtFromPosition_TextChanged);

                this.PopupReturnValue = sender as TextBox;
                this.sPopupReturnOriginalValue = this.PopupReturnValue.Text;
                string Length = this.PopupReturnValue.Text.Trim().ToLower();
                this.txtFromPosition.Text = "0";
                this.txtToPosition.Text = "0";
                if (Length.Length > 0)
                {
                    // "5:12a" ticks the alpha box and leaves "5:12", giving from 5 and to 12; "7"
                    // alone sets from to 7, and the from-handler then raises to to 7 as well.
                    if (Length[Length.Length - 1] == 'a' || Length[Length.Length - 1] == 'f')
                    {
                        if (Length[Length.Length - 1] == 'a')
                            this.chkAlpha.IsChecked = true;
                        else
                            this.chkFixed.IsChecked = true;

                        Length = Length.Substring(0, Length.Length - 1);
                    }
                    // Any of these characters separates the two positions, so "5-12" and "5/12"
                    // read like "5:12"; a part that is not an integer leaves its box at 0 or at
                    // the value the handlers set.
                    string[] Positions = Length.Split(new char[] { ':', ' ', '.', ',', '-', '_', '+', '\\', '|', '/', '*' });

                    if (Positions.Length > 0)
                    {
                        int iTemp = 0;
                        if (int.TryParse(Positions[0], out iTemp))
                            this.txtFromPosition.Text = iTemp.ToString();

                        if (Positions.Length > 1)
                        {
                            iTemp = 0;
                            if (int.TryParse(Positions[1], out iTemp))
                                this.txtToPosition.Text = iTemp.ToString();
                        }
                    }
                }
                // The popup opens at the mouse position and closes when the user clicks outside
                // it.
                this.PopupFixedLength.Placement = PlacementMode.Mouse;
                this.PopupFixedLength.IsOpen = true;
                this.PopupFixedLength.StaysOpen = false;
            }
        }

        #region Buttons

        private void mnuInsert_Click(object sender, RoutedEventArgs e)
        {
            // Starts a new definition: the list is disabled so the selection cannot move, and the
            // copy gets Excel format, not inline, no header lines, one sheet and no negative
            // credit. OriginalRow null marks it as new for SaveRowFDF and the selection handler.
            this.lvwFDF.IsEnabled = false;
            this.WorkingRow = this.DBDataTable.Newbb_fdfRow();
            this.WorkingRow.Format = 4;
            this.WorkingRow.InLine = "N";
            this.WorkingRow.HeaderLines = 0;
            this.WorkingRow.NumberOfSheets = 1;
            this.WorkingRow.NegativeCredit = false;

            this.SetFDFFields();

            this.btnCancel.Visibility = Visibility.Visible;
            this.OriginalRow = null;
        }

        /// <summary>
        /// Drops the working copy and enables the list; with WorkingRow null the selection handler
        /// asks nothing and copies the selected row again.
        /// </summary>
        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.btnCancel.Visibility = Visibility.Hidden;
            this.lvwFDF.IsEnabled = true;
            this.WorkingRow = null;
            this.OriginalRow = null;
            this.lvwFDF_SelectionChanged(null, null);
        }

        private void mnuDelete_Click(object sender, RoutedEventArgs e)
        {
            if (this.OriginalRow != null)
            {
                // The list handler is detached so removing the row does not start the save prompt
                // or copy logic.
                this.lvwFDF.SelectionChanged -= new SelectionChangedEventHandler(this.lvwFDF_SelectionChanged);

                Hashtable DeleteRow = new Hashtable();
                DeleteRow.Add("FDFID", this.OriginalRow.FDFID);

                // A definition is deleted only when no bb_company row refers to its FDFID; the
                // empty fallback from GetValue stands for no such company.
                if (this.DB.GetValue("CompanyName", "bb_company", "FDFID = " + OriginalRow.FDFID.ToString(), "").ToString().Trim().Length == 0)
                {
                    this.DB.DeleteRecords("bb_FDF", DeleteRow);
                    this.DBDataTable.Rows.Remove(OriginalRow);
                    this.DBDataTable.AcceptChanges();
                }
                else
                {
                    BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgFormatStillUsed].ToString(), this);
                }
                // Afterwards the editing pair is cleared, and the handler is attached again and
                // run once to load whatever is selected now.
                this.OriginalRow = null;
                WorkingRow = null;
                this.lvwFDF.SelectionChanged += new SelectionChangedEventHandler(this.lvwFDF_SelectionChanged);
                this.lvwFDF_SelectionChanged(null, null);
            }
        }

        /// <summary>
        /// These shortcut buttons write fixed text into the decimal or skip-line box, and
        /// TextBox_TextChanged copies it into WorkingRow.
        /// </summary>
        private void Comma_Click(object sender, RoutedEventArgs e)
        {
            this.txtDecimaal.Text = ",";
        }

        private void Period_Click(object sender, RoutedEventArgs e)
        {
            this.txtDecimaal.Text = ".";
        }

        /// <summary>
        /// The skip-line shortcuts put fixed pattern text into the skip-line box.
        /// </summary>
        private void GeneralLedger_Click(object sender, RoutedEventArgs e)
        {
            this.txtSkipLine.Text = "GL...";
        }

        private void IsEqualTo_Click(object sender, RoutedEventArgs e)
        {
            this.txtSkipLine.Text = "9:...";
        }

        private void IsNotEqualTo_Click(object sender, RoutedEventArgs e)
        {
            this.txtSkipLine.Text = "9!...";
        }

        private void IsEmpty_Click(object sender, RoutedEventArgs e)
        {
            this.txtSkipLine.Text = "!9";
        }

        private void IsNotEmpty_Click(object sender, RoutedEventArgs e)
        {
            this.txtSkipLine.Text = "9";
        }
        private void btnImportFDF_Click(object sender, RoutedEventArgs e)
        {
            // Asks for a file with an fdf or any extension; nothing is imported unless the dialog
            // returns OK, but the list is reloaded either way.
            MessageBoxResult Result = BRANODEX.CompositeControls.Show.Dialog.SelectFileDialog(null, new string[] { "fdf", "*" });
            if (Result == MessageBoxResult.OK)
            {
                int nrOfInsertErrors = 0;
                int nrOfDupl         = 0;

                // The file is split on ";\r\n", the line end the export writes after each
                // statement, and a ';' left at the end of the last statement is trimmed.
                string[] Statements = File.ReadAllText(BRANODEX.CompositeControls.Show.Dialog.File).Split(new string[] { ";\r\n" }, StringSplitOptions.RemoveEmptyEntries);
                foreach (string q in Statements)
                {
                    string statement = q.TrimEnd(new char[] { ';' });
                    // Only statements accepted by IsFdfInsertStatement are run; anything else
                    // counts as a failure.
                    if (!this.IsFdfInsertStatement(statement))
                    {
                        nrOfInsertErrors++;
                        continue;
                    }
                    this.DB.ExecSQL(statement);
                    // A database error whose text contains "duplic" in any case counts as a
                    // duplicate; any other error is shown and counted as a failure.
                    if (this.DB.ErrorCount > 0)
                    {
                        if (this.DB.GetErrorMessages(false).ToLower().IndexOf("duplic") < 0)
                        {
                            BRANODEX.CompositeControls.Show.Dialog.Information(this.DB.GetErrorMessages(false), this);
                            nrOfInsertErrors++;
                        }
                        else
                        {
                            nrOfDupl++;
                        }
                    }
                }
                StringBuilder SB = new StringBuilder("");
                // Successes are total minus failures minus duplicates; 10 statements with 2
                // duplicates and 1 rejected give 7.
                SB.AppendFormat(htTeksten[msgImportDone].ToString(), Statements.Length, nrOfDupl, nrOfInsertErrors, (Statements.Length - nrOfInsertErrors - nrOfDupl));
                BRANODEX.CompositeControls.Show.Dialog.Information(SB.ToString(), this);
            }
            this.bFDFTabInitialized = false;
            this.InitializeFDFTab();

        }

        /// <summary>
        /// Accepts one INSERT INTO bb_fdf statement with a column list and a single VALUES list:
        /// each column must exist in DBDataTable, each value must be a quoted string with ''
        /// escapes, NULL or a number, and the number of values must equal the number of columns.
        /// </summary>
        private bool IsFdfInsertStatement(string statement)
        {
            const string head = "INSERT INTO bb_fdf (";
            const string separator = ") VALUES (";
            string s = statement.Trim();
            // The prefix is matched without regard to case, and the statement must end with the
            // closing parenthesis.
            if (!s.StartsWith(head, StringComparison.OrdinalIgnoreCase) || !s.EndsWith(")"))
                return false;
            int split = s.IndexOf(separator, head.Length, StringComparison.OrdinalIgnoreCase);
            if (split < 0)
                return false;
            // Column names are split on commas, trimmed and stripped of surrounding brackets, so
            // "[Format]" is checked as Format.
            string[] columns = s.Substring(head.Length, split - head.Length).Split(',');
            foreach (string column in columns)
            {
                string name = column.Trim().TrimStart('[').TrimEnd(']');
                if (name.Length == 0 || !this.DBDataTable.Columns.Contains(name))
                    return false;
            }
            // values is the text between ") VALUES (" and the final ')'.
            string values = s.Substring(split + separator.Length, s.Length - split - separator.Length - 1);
            int count = 0;
            int i = 0;
            // Each pass reads one value: leading spaces are skipped, then either a quoted string
            // or a bare token up to the next comma is read.
            while (true)
            {
                while (i < values.Length && char.IsWhiteSpace(values[i]))
                    i++;
                if (i < values.Length && values[i] == '\'')
                {
                    i++;
                    while (true)
                    {
                        if (i >= values.Length)
                            return false;
                        // Inside quotes a doubled quote is an escaped quote and a single one ends
                        // the string; reaching the end first means the string was never closed and
                        // the statement is rejected.
                        if (values[i] == '\'')
                        {
                            if (i + 1 < values.Length && values[i + 1] == '\'')
                                i += 2;
                            else
                            {
                                i++;
                                break;
                            }
                        }
                        else
                            i++;
                    }
                }
                else
                {
                    int start = i;
                    while (i < values.Length && values[i] != ',')
                        i++;
                    string token = values.Substring(start, i - start).Trim();
                    decimal number;
                    // A bare token must be NULL or a decimal in invariant culture; 1.5 passes,
                    // while 1,5 is read as the two values 1 and 5.
                    if (!token.Equals("null", StringComparison.OrdinalIgnoreCase)
                        && !decimal.TryParse(token, NumberStyles.Number, CultureInfo.InvariantCulture, out number))
                        return false;
                }
                while (i < values.Length && char.IsWhiteSpace(values[i]))
                    i++;
                count++;
                // At the end of the text the statement passes only if the value count equals the
                // column count, and any character other than a comma after a value rejects it; "4,
                // 'It''s', null" against three columns counts 3 and passes.
                if (i == values.Length)
                    return count == columns.Length;
                if (values[i] != ',')
                    return false;
                i++;
            }
        }

        private void btnExportFDF_Click(object sender, RoutedEventArgs e)
        {
            // Nothing is written unless the save dialog returns OK, but the list is reloaded
            // afterwards either way.
            MessageBoxResult Result = BRANODEX.CompositeControls.Show.Dialog.SaveFileDialog(null, null, new string[] { "fdf", "*" });
            if (Result == MessageBoxResult.OK)
            {
                // The statement array is sized from a row count taken before the rows are read.
                int i = this.DB.GetCount("bb_fdf");
                string[] Statements = new string[i];
                DataTable Fdfs = new DataTable();
                DB.GetData("SELECT * FROM BB_FDF", Fdfs);
                i = 0;
                foreach (DataRow R in Fdfs.Rows)
                {
                    // Each definition becomes one INSERT without FDFID; quotes are doubled in the
                    // name, remark, link character and skip-line text, NegativeCredit is written
                    // as 1 or 0 and a null sheet count as 0.
                    Statements[i] = "INSERT INTO bb_fdf ([Format],[FDFName],[InLine],[Version],[Macro],[Remark],[JournalCodeFormat],[DescriptionFormat],[AmountDebitFormat],[AmountCreditFormat],[RgsCodeFormat],[YearFormat],[PeriodFormat],[RBEFormat],[PriorityFormat],[RemarkFormat],[CodeFormat],[RecatFormat],[VisitedFormat],[GlobalTag],[RowTag],[LinkCharacter],[SkipLineFormat],[HeaderLines],[NegativeCredit],[DecimalPoint],[NumberOfSheets]) VALUES ("
                        + MISC.NullValue(R["Format"]) + ", '"
                        + MISC.NullValue(R["FDFName"]).ToString().Replace("'", "''") + "','"
                        + MISC.NullValue(R["InLine"]) + "','"
                        + MISC.NullValue(R["Version"]) + "','"
                        + MISC.NullValue(R["Macro"]) + "','"
                        + MISC.NullValue(R["Remark"]).ToString().Replace("'", "''") + "','"
                        + MISC.NullValue(R["JournalCodeFormat"]) + "','"
                        + MISC.NullValue(R["DescriptionFormat"]) + "','"
                        + MISC.NullValue(R["AmountDebitFormat"]) + "','"
                        + MISC.NullValue(R["AmountCreditFormat"]) + "','"
                        + MISC.NullValue(R["RgsCodeFormat"]) + "','"
                        + MISC.NullValue(R["YearFormat"]) + "','"
                        + MISC.NullValue(R["PeriodFormat"]) + "','"
                        + MISC.NullValue(R["RBEFormat"]) + "','"
                        + MISC.NullValue(R["PriorityFormat"]) + "','"
                        + MISC.NullValue(R["RemarkFormat"]) + "','"
                        + MISC.NullValue(R["CodeFormat"]) + "','"
                        + MISC.NullValue(R["RecatFormat"]) + "','"
                        + MISC.NullValue(R["VisitedFormat"]) + "','"
                        + MISC.NullValue(R["GlobalTag"]) + "','"
                        + MISC.NullValue(R["RowTag"]) + "','"
                        + MISC.NullValue(R["LinkCharacter"]).ToString().Replace("'", "''") + "','"
                        + MISC.NullValue(R["SkipLineFormat"]).ToString().Replace("'", "''") + "',"
                        + MISC.NullValue(R["HeaderLines"]) + ","
                        + (Convert.ToBoolean(MISC.NullValue(R["NegativeCredit"], false)) ? "1" : "0") + ",'"
                        + MISC.NullValue(R["DecimalPoint"]) + "',"
                        + MISC.NullValue(R["NumberOfSheets"], "0") + ");";
                    // Empty quoted values after a comma become null; "'a','','b'" turns into
                    // "'a',null,'b'".
                    Statements[i] = Statements[i].Replace(",''", ",null");
                    i++;
                }
                // WriteAllLines ends each statement with a line break, which together with the
                // closing ';' gives the separator the import splits on.
                File.WriteAllLines(BRANODEX.CompositeControls.Show.Dialog.File, Statements);
                StringBuilder SB2 = new System.Text.StringBuilder("");
                // i now holds the number of definitions written.
                SB2.AppendFormat(htTeksten[msgExportDone].ToString(), i);
                BRANODEX.CompositeControls.Show.Dialog.Information(SB2.ToString(), this);
            }
            this.bFDFTabInitialized = false;
            this.InitializeFDFTab();
        }
        #endregion
        #endregion
        #region BridgeScheme Tab
        /// <summary>
        /// The context menu entries run the same moves as the arrow buttons.
        /// </summary>
        private void mnuSelected_Click(object sender, RoutedEventArgs e)
        {
            this.btnGoToSelected_Click(null, null);
        }

        private void mnuUnSelected_Click(object sender, RoutedEventArgs e)
        {
            this.btnGoToUnselected_Click(null, null);
        }

        private void tvUnselected_PreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
        {
            // A right click in either leadsheet tree also makes the clicked item the left-clicked
            // one, which is the item the move buttons act on.
            this.UnselectedBridge.RightButtonDown(e);
            this.UnselectedBridge.LeftClickedItem = this.UnselectedBridge.RightClickedItem;
        }

        private void tvSelected_PreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.SelectedBridge.RightButtonDown(e);
            this.SelectedBridge.LeftClickedItem = this.SelectedBridge.RightClickedItem;

        }
        /// <summary>
        /// OK keeps the edited text, while Close sets the cancel flag that PopupFixedLength_Closed
        /// turns into a restore.
        /// </summary>
        private void btnPopupOK_Click(object sender, RoutedEventArgs e)
        {
            this.PopupCancel = false;
            this.PopupFixedLength.IsOpen = false;
        }

        private void btnPopupClose_Click(object sender, RoutedEventArgs e)
        {
            this.PopupCancel = true;
            this.PopupFixedLength.IsOpen = false;
        }

        /// <summary>
        /// The plus and minus buttons step a position by one, treat unparsable text as 0 and never
        /// go below 0; the change handlers then keep from no greater than to.
        /// </summary>
        private void btnToPlus_Click(object sender, RoutedEventArgs e)
        {
            int i = 0;
            if (int.TryParse(this.txtToPosition.Text, out i) == false)
                i = 0;
            i = i + 1;
            this.txtToPosition.Text = i.ToString();
        }

        private void btnToMinus_Click(object sender, RoutedEventArgs e)
        {
            int i = 0;
            if (int.TryParse(this.txtToPosition.Text, out i) == false)
                i = 0;
            i = i - 1;
            if (i < 0)
                i = 0;
            this.txtToPosition.Text = i.ToString();
        }

        private void txtToPosition_TextChanged(object sender, TextChangedEventArgs e)
        {
            // Returns while the other position box does not exist yet.
            if (this.txtFromPosition == null)
                return;
            // The from-handler is detached while the from box is corrected, so the two handlers do
            // not trigger each other.
            this.txtFromPosition.TextChanged -= new TextChangedEventHandler(this.txtFromPosition_TextChanged);

            int cvFrom = 0;
            int cvTo = 0;

            if (int.TryParse(this.txtFromPosition.Text, out cvFrom) == false)
                cvFrom = 0;
            if (int.TryParse(this.txtToPosition.Text, out cvTo) == false)
                cvTo = 0;
            // The to position is kept at 0 or more and the from position pulled down to it; from 8
            // with a new to of 5 gives 5:5 and a length of 1.
            if (cvTo < 0)
                cvTo = 0;
            if (cvTo < cvFrom)
                cvFrom = cvTo;
            this.txtFromPosition.Text = cvFrom.ToString();
            try
            {
                // The target box receives "from:to" plus 'a' or 'f' from the ticked box; any
                // exception here, such as with no target box yet, is ignored.
                this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text;
                if (this.chkAlpha.IsChecked == true)
                    this.PopupReturnValue.Text += "a";
                if (this.chkFixed.IsChecked == true)
                    this.PopupReturnValue.Text += "f";
            }
            catch { }

            this.txtFromPosition.TextChanged += new TextChangedEventHandler(this.txtFromPosition_TextChanged);
            // The length counts both ends, so 5 to 12 shows 8.
            try { this.lblLength.Content = (cvTo - cvFrom + 1).ToString(); }
            catch { }
        }

        private void btnFromPlus_Click(object sender, RoutedEventArgs e)
        {
            int i = 0;
            if (int.TryParse(this.txtFromPosition.Text, out i) == false)
                i = 0;
            i = i + 1;
            this.txtFromPosition.Text = i.ToString();
        }

        /// <summary>
        /// Pressing the image runs the same step as the from-minus button.
        /// </summary>
        private void Image_PreviewMouseDown(object sender, MouseButtonEventArgs e)
        {
            btnFromMinus_Click(null, null);
        }

        private void btnFromMinus_Click(object sender, RoutedEventArgs e)
        {
            int i = 0;
            if (int.TryParse(this.txtFromPosition.Text, out i) == false)
                i = 0;
            i = i - 1;
            if (i < 0)
                i = 0;
            this.txtFromPosition.Text = i.ToString();
        }

        /// <summary>
        /// Mirror of the to-handler: from is kept at 0 or more and to pushed up to it; to 3 with a
        /// new from of 6 gives 6:6.
        /// </summary>
        private void txtFromPosition_TextChanged(object sender, TextChangedEventArgs e)
        {
            if (this.txtToPosition == null)
                return;
            this.txtToPosition.TextChanged -= new TextChangedEventHandler(this.txtToPosition_TextChanged);

            int cvFrom = 0;
            int cvTo = 0;

            if (int.TryParse(this.txtFromPosition.Text, out cvFrom) == false)
                cvFrom = 0;
            if (int.TryParse(this.txtToPosition.Text, out cvTo) == false)
                cvTo = 0;
            if (cvFrom < 0)
                cvFrom = 0;
            if (cvFrom > cvTo)
                cvTo = cvFrom;
            this.txtToPosition.Text = cvTo.ToString();
            try
            {
                this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text;
                if (this.chkAlpha.IsChecked == true)
                    this.PopupReturnValue.Text += "a";
                if (this.chkFixed.IsChecked == true)
                    this.PopupReturnValue.Text += "f";
            }
            catch { }

            this.txtToPosition.TextChanged += new TextChangedEventHandler(this.txtToPosition_TextChanged);
            try { this.lblLength.Content = (cvTo - cvFrom + 1).ToString(); }
            catch { }
        }

        /// <summary>
        /// Lets only digit keys through, from the main row or the numeric keypad; every other key,
        /// deletion and navigation keys included, is marked handled and dropped.
        /// </summary>
        private void txtPosition_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key < System.Windows.Input.Key.D0 || e.Key > System.Windows.Input.Key.D9)
            {
                if (e.Key < System.Windows.Input.Key.NumPad0 || e.Key > System.Windows.Input.Key.NumPad9)
                    e.Handled = true;
            }
        }

        /// <summary>
        /// Opening clears the cancel flag; closing puts the saved text back only after a cancel.
        /// </summary>
        private void PopupFixedLength_Opened(object sender, EventArgs e)
        {
            this.PopupCancel = false;
        }

        private void PopupFixedLength_Closed(object sender, EventArgs e)
        {
            if (this.PopupCancel == true)
                this.PopupReturnValue.Text = this.sPopupReturnOriginalValue;

            this.PopupCancel = false;
        }

        /// <summary>
        /// Alpha and fixed exclude each other. Clearing the other box first fires its Unchecked
        /// handler, which writes the text without a suffix, and the next line then adds this box's
        /// suffix.
        /// </summary>
        private void chkAlpha_Checked(object sender, RoutedEventArgs e)
        {
            if (this.chkFixed.IsChecked == true)
                this.chkFixed.IsChecked = false;

            this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text + "a";
        }

        private void chkFixed_Checked(object sender, RoutedEventArgs e)
        {
            if (this.chkAlpha.IsChecked == true)
                this.chkAlpha.IsChecked = false;

            this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text + "f";
        }

        private void chkAlpha_Unchecked(object sender, RoutedEventArgs e)
        {
            this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text;
        }

        private void chkFixed_Unchecked(object sender, RoutedEventArgs e)
        {
            this.PopupReturnValue.Text = this.txtFromPosition.Text + ":" + this.txtToPosition.Text;
        }

        #region Bridgeschema

        // The recursive method   
        private int AddChildren(BRANODEX.TreeViewData tvd, TreeViewItem node, int Level, dsTordeLix.bb_bridgeschemeDataTable DT)
        {
            string levelvalue;
            // Level 0 looks up the root rows, whose Parent is "0"; deeper calls look up rows whose
            // Parent equals the node's own BridgeCode. Each match is added under node with its row
            // as data, which later code reads back from the item's Tag.
            if (Level == 0)
                levelvalue = "0";
            else
            {
                dsTordeLix.bb_bridgeschemeRow DrNode = node.Tag as dsTordeLix.bb_bridgeschemeRow;
                levelvalue = DrNode.BridgeCode.ToString();
            }
            string filter = "[Parent] = '" + levelvalue + "'";
            dsTordeLix.bb_bridgeschemeRow[] foundRows;
            foundRows = (dsTordeLix.bb_bridgeschemeRow[])DT.Select(filter);

            for (int i = 0; i < foundRows.Length; i++)
            {
                dsTordeLix.bb_bridgeschemeRow DrCurRow = foundRows[i];
                BRANODEX.TreeViewData.NodeData MyODK = new BRANODEX.TreeViewData.NodeData();
                MyODK.Text = DrCurRow.BridgeCode + " - " + DrCurRow.Description;
                MyODK.Data = DrCurRow;

                tvd.Add(node, MyODK);
            }
            ItemCollection IC;
            // With node null the matches sit at the tree's root, so the root items are scanned;
            // otherwise the node's own items.
            if (node == null)
                IC = tvd.BaseTreeView.Items;
            else
                IC = node.Items;

            ArrayList removeArray = new ArrayList();
            // Each child is filled recursively, and a child left with no items is removed when
            // this call's Level is 0 or 1, so first- and second-level entries without descendants
            // disappear while third-level entries may stay empty. The count is taken after
            // removals, so a top-level entry whose second-level children were all removed is
            // removed too.
            foreach (TreeViewItem NODENEW in IC)
            {
                if (this.AddChildren(tvd, NODENEW, Level + 1, DT) == 0)
                {
                    if (Level < 2) // Alleen de laatste kolom mag bestaan uit lege mappen
                    {
                        removeArray.Add(NODENEW); // De knoop heeft geen item en moet dus worden verwijderd
                    }
                }
            }
            //Array weer weghalen
            foreach (object nodeObject in removeArray)
            {
                IC.Remove(nodeObject as TreeViewItem);
            }
            //terugsturen benodigde array omvang(aantal leden in node) omdat Items.count minder terug geeft dan de werkelijkheid
            return IC.Count;
        }


        #region Bridgeschema Initialiseren
        private void InitializeBridgeSchemeTab()
        {
            // Whenever the load flag is false, wraps tvBridge in a new TreeViewData and builds the
            // tree from bb_bridgescheme under a wait cursor.
            if (this.bBridgeSchemeTabInitialized == false)
            {

                MISC.SetCursor(this, true);
                this.Bridge = new BRANODEX.TreeViewData(this.tvBridge, null);
                AddChildren(this.Bridge, null, 0, bb_bridgescheme);

                MISC.SetCursor(this, false);
            }
        }
        #endregion

        // Events

        #region Events

        private void tvBridge_MouseMove(object sender, MouseEventArgs e)
        {
            // Stores the item under the pointer, which doMouseMove compares against after its
            // pause.
            this.MouseOverItem = this.Bridge.GetTreeViewItem(this.tvBridge, e.GetPosition(this.tvBridge));
            this.doMouseMove(e);
        }

        private void doMouseMove(MouseEventArgs e)
        {
            // Hover expansion: near an edge the tree scrolls and nothing more happens; otherwise a
            // collapsed, non-leaf item is expanded after the UI thread sleeps half a second,
            // provided it is still MouseOverItem.
            TreeViewItem tvi = this.Bridge.GetTreeViewItem(this.tvBridge, e.GetPosition(this.tvBridge));

            if (tvi == null)
                return;

            if (this.Bridge.ScrollIfNeeded(e.GetPosition(this.tvBridge), TreeViewData.ScrollMargin.Base, TreeViewData.ScrollSpeed.Base) == false)
            {
                if (this.Bridge.isLeaf(tvi))
                    return;

                if (tvi.IsExpanded)
                    return;

                Thread.Sleep(500);
            }
            else
                return;

            // Return if we're not over the same node		
            if (tvi != this.MouseOverItem)
                return;

            this.Bridge.ExpandItem(tvi);
        }

        private void tvBridge_DragOver(object sender, DragEventArgs e)
        {
        }

        private void doDragOver(DragEventArgs e)
        {
            TreeViewItem tvi = (TreeViewItem)e.Source;

            if (this.Bridge.ScrollIfNeeded(e.GetPosition(this.tvBridge)) == false)
                Thread.Sleep(900);
            else
                return;

            // Return if we're not over the same node		
            if (tvi != this.DragOverItem)
                return;

            this.Bridge.ExpandItem(tvi);
        }

        private void tvBridge_Drop(object sender, DragEventArgs e)
        {
        }
        /// <summary>
        /// A left press goes to the tree helper, and the tree's drag effect is then set to None.
        /// </summary>
        private void tvBridge_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.Bridge.LeftButtonDown(e);
            this.Bridge.tvwDragDropEffects = DragDropEffects.None;
        }
        private void tvBridge_PreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
        {
            // A right press selects the item under the pointer and keeps it and the click point
            // for the context menu; a press on empty space leaves RightClickedItem null, which
            // ContextMenu_Opened and mnuBSEdit_Click check.
            this.Bridge.RightButtonDown(e);
            this.RightClickedItem = this.Bridge.RightClickedItem;
            if (this.RightClickedItem == null)
                return;
            this.RightClickedItem.IsSelected = true;
            this.RightButtonClickedAt = Bridge.RightButtonClickedAt;
        }

        private void tvBridge_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            this.Bridge.PreviewKeyDown(e);
        }

        private void tvBridge_PreviewKeyUp(object sender, KeyEventArgs e)
        {
            this.Bridge.PreviewKeyUp(e);
        }

        private void tvBridge_PreviewMouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Opens the edit popup for the last left-clicked item; the read-only code box tells
            // btnPopupBridgeOK_Click to update rather than insert.
            TreeViewItem tvi = this.Bridge.LeftClickedItem;
            this.BSRCurrentRow = tvi;
            this.currentBSRRow = tvi.Tag as dsTordeLix.bb_bridgeschemeRow;
            this.EditBridgeSchemeRow(this.currentBSRRow);
            this.txtPopupBridgeCode.IsReadOnly = true;

        }

        #endregion Events

        #region Contextmenu's
        private void AddSameLevel_Click(object sender, RoutedEventArgs e)
        {
            // Prepares a sibling of the right-clicked item: a root sibling gets Parent "0" and
            // level 1; otherwise it shares the item's parent, appears under the item's parent tree
            // item and is level 3 when the item is a last-level code, else level 2.
            dsTordeLix.bb_bridgeschemeRow BSRRightClickedItem = this.RightClickedItem.Tag as dsTordeLix.bb_bridgeschemeRow;
            this.currentBSRRow = this.bb_bridgescheme.Newbb_bridgeschemeRow();
            if (BSRRightClickedItem.Parent == "0")
            {
                this.currentLevel = 1;
                this.currentBSRRow.Parent = "0";
                this.BSRParentRow = null;
            }
            else
            {
                this.BSRParentRow = this.RightClickedItem.Parent as TreeViewItem;
                this.currentBSRRow.Parent = BSRRightClickedItem.Parent;
                if (BSRRightClickedItem.LastLevel == "Y")
                    currentLevel = 3;
                else
                    currentLevel = 2;
            }
            // The code starts blank for the user; description, last-level flag and balance
            // attributes come from the clicked row, turnover starts off and the language is the
            // current one.
            this.currentBSRRow.BridgeCode = "";
            this.currentBSRRow.Description = BSRRightClickedItem.Description;
            this.currentBSRRow.LastLevel = BSRRightClickedItem.LastLevel;
            this.currentBSRRow.ActivePassive = BSRRightClickedItem.ActivePassive;
            this.currentBSRRow.PLB = BSRRightClickedItem.PLB;

            this.currentBSRRow.TurnoverCode = "N";
            this.currentBSRRow.LanguageID = this._languageId;

            this.EditBridgeSchemeRow(this.currentBSRRow);
            // An editable code box tells the OK handler to insert.
            this.txtPopupBridgeCode.IsReadOnly = false;
        }

        private void AddChildLevel_Click(object sender, RoutedEventArgs e)
        {
            dsTordeLix.bb_bridgeschemeRow BSRRightClickedItem = this.RightClickedItem.Tag as dsTordeLix.bb_bridgeschemeRow;
            // A last-level code cannot get children, which caps the scheme at three levels.
            if (BSRRightClickedItem.LastLevel == "Y")
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsg3Levels].ToString(), this);
                return;
            }
            this.BSRParentRow = this.RightClickedItem;
            this.currentBSRRow = this.bb_bridgescheme.Newbb_bridgeschemeRow();
            // A child of a root is level 2 with LastLevel "N"; a child of a level-2 code is level
            // 3 with LastLevel "Y". Its parent is the clicked code.
            if (BSRRightClickedItem.Parent == "0")
            {
                this.currentLevel = 2;
                this.currentBSRRow.LastLevel = "N";
            }
            else
            {
                this.currentLevel = 3;
                this.currentBSRRow.LastLevel = "Y";
            }
            this.currentBSRRow.Parent = BSRRightClickedItem.BridgeCode.ToString();
            this.currentBSRRow.BridgeCode = "";
            this.currentBSRRow.Description = BSRRightClickedItem.Description;

            this.currentBSRRow.ActivePassive = BSRRightClickedItem.ActivePassive;
            this.currentBSRRow.PLB = BSRRightClickedItem.PLB;

            this.currentBSRRow.TurnoverCode = "N";
            this.currentBSRRow.LanguageID = this._languageId;

            this.EditBridgeSchemeRow(this.currentBSRRow);
            this.txtPopupBridgeCode.IsReadOnly = false;

        }

        private void mnuBSDelete_Click(object sender, RoutedEventArgs e)
        {
            dsTordeLix.bb_bridgeschemeRow BSRRightClickedItem = this.RightClickedItem.Tag as dsTordeLix.bb_bridgeschemeRow;
            // The code is removed from the database and the tree only when no bb_bridge row uses
            // it, which GetValue reports with its "" fallback.
            if (this.DB.GetValue("JournalCode", "bb_bridge", "Bridgecode = '" + SqlText(BSRRightClickedItem.BridgeCode) + "'", "").ToString() == "")
            {
                Hashtable HT = new Hashtable();
                HT.Add("BridgeCode", BSRRightClickedItem.BridgeCode);
                DB.DeleteRecords("bb_bridgescheme", HT);
                this.Bridge.Remove(this.RightClickedItem);
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgBridgeCodeStillUsed].ToString(), this);
            }
        }

        /// <summary>
        /// Opens the popup for the right-clicked row in update mode; without a right-clicked item
        /// nothing happens.
        /// </summary>
        private void mnuBSEdit_Click(object sender, RoutedEventArgs e)
        {
            if (this.RightClickedItem == null)
                return;
            this.BSRCurrentRow = this.RightClickedItem;
            this.currentBSRRow = this.RightClickedItem.Tag as dsTordeLix.bb_bridgeschemeRow;
            this.EditBridgeSchemeRow(this.RightClickedItem.Tag as dsTordeLix.bb_bridgeschemeRow);
            this.txtPopupBridgeCode.IsReadOnly = true;
        }
        #endregion Contextmenu's
        #endregion
        #region Popupterminal
        private void EditBridgeSchemeRow(dsTordeLix.bb_bridgeschemeRow bbItem)
        {
            // The tab control is disabled while the popup is open; both popup buttons enable it
            // again, except when the save in the OK handler fails.
            this.tbMain.IsEnabled = false;
            this.PopupBridge.Placement = PlacementMode.Mouse;
            this.PopupBridge.IsOpen = true;
            this.PopupBridge.StaysOpen = true;
            this.txtPopupBridgeCode.Text = bbItem.BridgeCode.ToString();
            this.txtPopupBridgeOmschrijving.Text = bbItem.Description;
            
            // PLB "P" selects profit and loss and anything else balance; ActivePassive "A" selects
            // active and anything else passive.
            if (bbItem.PLB == "P")
                this.rdbProfitLoss.IsChecked = true;
            else
                this.rdbBalance.IsChecked = true;

            if (bbItem.ActivePassive == "A")
                this.rdbActive.IsChecked = true;
            else
                this.rdbPassive.IsChecked = true;

            this.currentTurnOver = bbItem.TurnoverCode;
            if (bbItem.TurnoverCode == "Y")
                this.chkTurnoverCode.IsChecked = true;
            else
                this.chkTurnoverCode.IsChecked = false;

            // The version is read from the database row with this bridge code, empty when there is
            // none.
            this.txtPopupVersie.Text = MISC.Null2String(DB.GetValue("Version", "bb_bridgescheme", string.Format("bridgecode = '{0}'", SqlText(bbItem.BridgeCode)), ""), "");

            // The classification inputs and the code box are disabled here; the description box is
            // left as it is.
            this.rdbBalance.IsEnabled = false;
            this.rdbActive.IsEnabled = false;
            this.rdbPassive.IsEnabled = false;
            this.rdbProfitLoss.IsEnabled = false;
            this.chkTurnoverCode.IsEnabled = false;
            this.txtPopupBridgeCode.IsEnabled = false;
        }
        private void btnPopupBridgeClose_Click(object sender, RoutedEventArgs e)
        {
            this.PopupBridge.IsOpen = false;
            this.tbMain.IsEnabled = true;
        }


        private void btnPopupBridgeOK_Click(object sender, RoutedEventArgs e)
        {
            // Classification is rebuilt from the controls: profit and loss stores PLB "P" with an
            // empty ActivePassive, balance stores "B" with "A" or "P", and turnover becomes "Y" or
            // "N".
            this.currentBSRRow.Description = this.txtPopupBridgeOmschrijving.Text;
            this.currentBSRRow.PLB = "P";
            this.currentBSRRow.ActivePassive = "";

            this.currentBSRRow.TurnoverCode = this.chkTurnoverCode.IsChecked == true ? "Y" : "N";

            if (this.rdbBalance.IsChecked == true)
            {
                this.currentBSRRow.ActivePassive = this.rdbActive.IsChecked == true ? "A" : "P";
                this.currentBSRRow.PLB = "B";
            }

            // A read-only code box means an existing row: the tree header is refreshed and the row
            // updated by BridgeCode and LanguageID. Otherwise the typed code is taken and the row
            // inserted.
            if (this.txtPopupBridgeCode.IsReadOnly == true)
            {
                this.BSRCurrentRow.Header = (this.currentBSRRow.BridgeCode + " - " + this.currentBSRRow.Description);

                Hashtable iHash = this.CopyDataRowToHashTable(this.currentBSRRow);
                Hashtable keyHash = new Hashtable();
                keyHash.Add("BridgeCode", this.currentBSRRow.BridgeCode);
                keyHash.Add("LanguageID", this.currentBSRRow.LanguageID);
                DB.UpdateRecords("bb_bridgescheme", iHash, keyHash);
            }
            else
            {
                this.currentBSRRow.BridgeCode = this.txtPopupBridgeCode.Text;
                Hashtable iHash = this.CopyDataRowToHashTable(this.currentBSRRow);
                DB.InsertRecord("bb_bridgescheme", iHash);
            }

            // On a database error the messages are shown and the popup stays open with the tab
            // control still disabled.
            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
                return;
            }

            // A new row is added to the tree under BSRParentRow, null for a root, with the item
            // style that matches its level.
            if (this.txtPopupBridgeCode.IsReadOnly == false)
            {
                TreeViewData.NodeData ND = new TreeViewData.NodeData();
                ND.Text = currentBSRRow.BridgeCode + " - " + currentBSRRow.Description;
                ND.Data = currentBSRRow;

                string style = "";
                if (this.currentLevel == 1)
                    style = "PMTreeViewItemBrugcode1Style";
                if (this.currentLevel == 2)
                    style = "PMTreeViewItemBrugcode2Style";
                if (this.currentLevel == 3)
                    style = "PMTreeViewItemBrugcode3Style";

                this.Bridge.Add(this.BSRParentRow, ND, style);
            }

            this.PopupBridge.IsOpen = false;
            this.tbMain.IsEnabled = true;
        }

        /// <summary>
        /// Active and passive apply only to balance accounts, so they are enabled only while
        /// balance is chosen.
        /// </summary>
        private void rdbBalance_Checked(object sender, RoutedEventArgs e)
        {
            this.rdbActive.IsEnabled = true;
            this.rdbPassive.IsEnabled = true;
        }

        private void rdbProfitLoss_Checked(object sender, RoutedEventArgs e)
        {
            this.rdbActive.IsEnabled = false;
            this.rdbPassive.IsEnabled = false;
        }
        #endregion
        #region Import/Export
        private void btnImport_Click(object sender, RoutedEventArgs e)
        {
            //BB-IMEX-1-Start
            string pad = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>(_imExportPathSetter, Environment.GetFolderPath(Environment.SpecialFolder.Personal));
            // The dialog opens in the remembered import/export folder, the user's documents folder
            // by default, and gets the setter so the chosen folder is remembered.
            BRANODEX.CompositeControls.Show.Dialog.SelectFileDialog(pad, new string[] { "bbs" }, this, _imExportPathSetter);
            //BB-IMEX-1-End
            if (BRANODEX.CompositeControls.Show.Dialog.File != null)
            {
                // Dialog.File is the path picked in the dialog; a file that does not exist stops
                // the import with an error.
                if (File.Exists(BRANODEX.CompositeControls.Show.Dialog.File) == false)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(htTeksten[sMsgFileNotExists].ToString(), this);
                    return;
                }
                this.DB.GetData(this.settingsSQL, this.bb_settings);
                // The delimiter is the last character of the configured link character; "||" and
                // "a|" both give '|'.
                string linkchar = (this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow).LinkCharacter;
                if (linkchar.Length > 1)
                    linkchar = linkchar.Substring(linkchar.Length - 1);
                DataTable newTable = MISC.ImportData(BRANODEX.CompositeControls.Show.Dialog.File, linkchar[0]);
                // The file must have exactly eight columns, named here in the order the export
                // writes them.
                if (newTable.Columns.Count != 8)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(htTeksten[sMsgFileInvalid].ToString(), this);
                    return;
                }
                newTable.Columns[0].ColumnName = "BridgeCode";
                newTable.Columns[1].ColumnName = "Description";
                newTable.Columns[2].ColumnName = "PLB";
                newTable.Columns[3].ColumnName = "TurnoverCode";
                newTable.Columns[4].ColumnName = "LanguageID";
                newTable.Columns[5].ColumnName = "Parent";
                newTable.Columns[6].ColumnName = "LastLevel";
                newTable.Columns[7].ColumnName = "ActivePassive";

                // Replaces the scheme for every language except the '-1' rows, then reloads the
                // current language and rebuilds the tree.
                this.DB.ExecSQL("DELETE FROM bb_bridgescheme WHERE BridgeCode <> '-1'");
                this.DB.InsertRecords("bb_bridgescheme", newTable);
                this.bBridgeSchemeTabInitialized = false;
                tvBridge.Items.Clear();

                StringBuilder SB = new StringBuilder("");
                SB.AppendFormat(BridgeSchemeSQL, _languageId);
                this.DB.GetData(SB.ToString(), this.bb_bridgescheme);
                this.InitializeBridgeSchemeTab();
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgFileImported].ToString(), this);
            }

        }

        private void btnExport_Click(object sender, RoutedEventArgs e)
        {
            //BB-IMEX-1-Start
            string pad = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>(_imExportPathSetter, Environment.GetFolderPath(Environment.SpecialFolder.Personal));
            // Same folder handling as the import; an existing file is overwritten only after the
            // user confirms.
            BRANODEX.CompositeControls.Show.Dialog.SaveFileDialog(pad, new string[] { "bbs" }, true, this, _imExportPathSetter);
            //BB-IMEX-1-End
            if (BRANODEX.CompositeControls.Show.Dialog.File != null)
            {
                if (File.Exists(BRANODEX.CompositeControls.Show.Dialog.File) == true)
                {
                    if (BRANODEX.CompositeControls.Show.Dialog.Question(htTeksten[sMsgFileExists].ToString(), MessageBoxButton.YesNo, this) == MessageBoxResult.No)
                        return;
                }

                System.Data.DataTable SaveTable = new System.Data.DataTable();
                // Writes every language in the eight-column order the import expects, sorted by
                // code and then language, without the '-1' rows.
                this.DB.GetData("SELECT BridgeCode, Description, PLB, TurnoverCode, LanguageID, Parent, LastLevel, ActivePassive FROM bb_bridgescheme WHERE BridgeCode <> '-1' ORDER BY BridgeCode, LanguageID", SaveTable);
                this.DB.GetData(this.settingsSQL, this.bb_settings);
                string linkchar = (this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow).LinkCharacter;
                if (linkchar.Length > 1)
                    linkchar = linkchar.Substring(linkchar.Length - 1);
                MISC.ExportData(SaveTable, BRANODEX.CompositeControls.Show.Dialog.File, linkchar[0]);
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgFileSaved].ToString(), this);
            }

        }

        #endregion
        #region SubMenu
        private void ContextMenu_Opened(object sender, RoutedEventArgs e)
        {
            if (this.RightClickedItem == null)
            {
                e.Handled = true;
                return;
            }
        }
        #endregion

        #region Miscelaneous Tab

        private void InitializeMiscellaneousTab()
        {
            // The company combo handlers are detached while the combos are refilled, so the
            // preselection below does not write into the settings row.
            this.cmbCompanyLanguage.SelectionChanged -= new SelectionChangedEventHandler(this.cmbCompanyLanguage_SelectionChanged);
            this.cmbCompanyCurrency.SelectionChanged -= new SelectionChangedEventHandler(this.cmbCompanyCurrency_SelectionChanged);
        
            // The lock rows are reloaded for the lock list.
            this.bb_lock.Clear();
            this.DB.GetData(lockSQL, this.bb_lock);
            lvwLocked.DataContext = this.bb_lock;

            this.DB.GetData(settingsSQL, this.bb_settings);

            // Only the first settings row is used; the reference currency's name is looked up by
            // its ID.
            dsTordeLix.bb_settingsRow SR = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
            this.txtReferenceCurrency.Content = this.DB.GetValue(this.bb_currencydescription.CurrencyNameColumn.ColumnName, this.bb_currencydescription.TableName, this.bb_currencydescription.CurrencyIDColumn.ColumnName + " = '" + SR.CurrencyRef + "'");

            // Each loader preselects the item whose ID matches the stored one.
            this.LoadLanguages(SR.LanguageID);
            this.LoadCurrencies(SR.CurrencyID);
            this.LoadLeadsheets(SR.LeadsheetTemplate);

            this.txtXMLGeneralLabel.Text = MISC.NullValue(SR.GlobalTag, "").ToString();
            this.txtXMLGroupLabel.Text = MISC.NullValue(SR.GroupTag, "").ToString();
            this.txtXMLRowLabel.Text = MISC.NullValue(SR.RowTag, "").ToString();
            this.txtLinkChar.Text = MISC.NullValue(SR.LinkCharacter, "").ToString();
            this.txtDecimalChar.Text = MISC.NullValue(SR.DecimalPoint, "").ToString();
        
            this.cmbCompanyLanguage.SelectionChanged += new SelectionChangedEventHandler(this.cmbCompanyLanguage_SelectionChanged);
            this.cmbCompanyCurrency.SelectionChanged += new SelectionChangedEventHandler(this.cmbCompanyCurrency_SelectionChanged);
        }
        private void LoadLanguages(string languageId)
        {
            cmbCompanyLanguage.Items.Clear();
            cmbPCLanguage.Items.Clear();

            // On a database error the messages are shown and both combos stay empty.
            this.DB.GetData("SELECT LanguageID, Description FROM bb_languages ORDER BY Description", this.bb_languages);

            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
                return;
            }
            // The PC language is a per-user configuration value under this module and window name
            // with "NL" as default; the company language comes from bb_settings.
            var language = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "LocalLanguage", "NL");
            
            // Each language gets an item in both combos, and the ID match preselects one in each;
            // items show only the description, so the selection handlers map back by description.
            foreach (dsTordeLix.bb_languagesRow row in this.bb_languages.Rows)
            {
                ComboBoxItem item = new ComboBoxItem { Content = row.Description };
                if (row.LanguageID == languageId)
                {
                    item.IsSelected = true;
                }
                this.cmbCompanyLanguage.Items.Add(item);

                ComboBoxItem item2 = new ComboBoxItem { Content = row.Description };
                if (row.LanguageID == language)
                {
                    item2.IsSelected = true;
                }
                this.cmbPCLanguage.Items.Add(item2);
            }
        }

        /// <summary>
        /// Same pattern as the languages: currency names in the current language, and the PC
        /// currency from configuration with "EUR" as default.
        /// </summary>
        private void LoadCurrencies(string currencyId)
        {
            cmbCompanyCurrency.Items.Clear();
            cmbPCCurrency.Items.Clear();
            
            this.DB.GetData("SELECT CurrencyID, CurrencyName FROM bb_currencydescription WHERE (LanguageID = '" + this._languageId + "') ORDER BY CurrencyName", this.bb_currencydescription);

            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
                return;
            }
            var currency = BRANODEX.Configuration.ConfigService.Current.GetVariable<string>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "LocalCurrency", "EUR");
            
            foreach (dsTordeLix.bb_currencydescriptionRow row in this.bb_currencydescription.Rows)
            {
                ComboBoxItem item = new ComboBoxItem { Content = row.CurrencyName };
                if (row.CurrencyID == currencyId)
                {
                    item.IsSelected = true;
                }
                this.cmbCompanyCurrency.Items.Add(item);

                ComboBoxItem item2 = new ComboBoxItem { Content = row.CurrencyName };
                if (row.CurrencyID == currency)
                {
                    item2.IsSelected = true;
                }
                this.cmbPCCurrency.Items.Add(item2);
            }
        }
        /// <summary>
        /// Lists the distinct templates in tblRubrieken and preselects the stored one.
        /// </summary>
        private void LoadLeadsheets(string leadsheetTemplate)
        {
            cmbLeadsheet.Items.Clear();

            this.DB.GetData("SELECT DISTINCT RubriekSjabloon FROM tblRubrieken",
                            this.dtLeadsheets);

            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
                return;
            }
            foreach (DataRow row in this.dtLeadsheets.Rows)
            {
                ComboBoxItem item = new ComboBoxItem { Content = row.ValueOf<string>("RubriekSjabloon") };
                if (row.ValueOf<string>("RubriekSjabloon") == leadsheetTemplate)
                {
                    item.IsSelected = true;
                }
                this.cmbLeadsheet.Items.Add(item);
            }
        }

        /// <summary>
        /// Deletes all rows of bb_lock, then reloads the tab.
        /// </summary>
        private void btnUnlock_Click(object sender, RoutedEventArgs eventArgs)
        {
            DB.ExecSQL("DELETE FROM bb_lock");

            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
            }
            this.InitializeMiscellaneousTab();
        }

        /// <summary>
        /// Maps the chosen name back to its currency ID and stores it in the settings row in
        /// memory; nothing reaches the database before SaveSettingRow.
        /// </summary>
        private void cmbCompanyCurrency_SelectionChanged(object sender, SelectionChangedEventArgs eventArgs)
        {
            if (this.cmbCompanyCurrency.SelectedItem == null)
            {
                return;
            }
            string currencyName = (this.cmbCompanyCurrency.SelectedItem as ComboBoxItem).Content as string;
            foreach (dsTordeLix.bb_currencydescriptionRow row in this.bb_currencydescription.Rows)
            {
                if (row.CurrencyName == currencyName)
                {
                    dsTordeLix.bb_settingsRow newSettings = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                    if (newSettings.CurrencyID != row.CurrencyID)
                    {
                        newSettings.CurrencyID = row.CurrencyID;
                    }
                }
            }
        }

        /// <summary>
        /// Maps the chosen description back to its language ID in the in-memory settings row, in
        /// the same way as the currency handler.
        /// </summary>
        private void cmbCompanyLanguage_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cmbCompanyLanguage.SelectedItem == null)
            {
                return;
            }
            string languageName = (this.cmbCompanyLanguage.SelectedItem as ComboBoxItem).Content as string;
            foreach (dsTordeLix.bb_languagesRow row in this.bb_languages.Rows)
            {
                if (row.Description == languageName)
                {
                    dsTordeLix.bb_settingsRow newSettings = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                    if (newSettings.LanguageID != row.LanguageID)
                    {
                        newSettings.LanguageID = row.LanguageID;
                    }
                }
            }
        }

        private bool SaveSettingRow()
        {
            // The PC choices go to the per-user configuration, each mapped from its description or
            // name back to an ID.
            if (this.cmbPCLanguage.SelectedItem != null)
            {
                string languageName = (this.cmbPCLanguage.SelectedItem as ComboBoxItem).Content as string;
                foreach (dsTordeLix.bb_languagesRow row in this.bb_languages.Rows)
                {
                    if (row.Description == languageName)
                    {
                        BRANODEX.Configuration.ConfigService.Current.SetVariable<string>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "LocalLanguage", row.LanguageID);
                    }
                }
            }
            if (this.cmbPCCurrency.SelectedItem != null)
            {
                string currencyName = (this.cmbPCCurrency.SelectedItem as ComboBoxItem).Content as string;
                foreach (dsTordeLix.bb_currencydescriptionRow row in this.bb_currencydescription.Rows)
                {
                    if (row.CurrencyName == currencyName)
                    {
                        BRANODEX.Configuration.ConfigService.Current.SetVariable<string>(BRANODEX.Configuration.ConfigService.Current.ModuleName, this.Name, "LocalCurrency", row.CurrencyID);
                    }
                }
            }
            // The in-memory settings row, holding the company choices and label edits, is written
            // back whole through UpdateRecords without a key hash.
            dsTordeLix.bb_settingsRow newSetting = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;

            Hashtable iHash = this.CopyDataRowToHashTable(newSetting);
            DB.UpdateRecords(this.bb_settings.TableName, iHash);

            if (this.DB.DbError())
            {
                this.DB.GetErrorMessages(true);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Reset drops the in-memory edits by reloading the tab from the database.
        /// </summary>
        private void btnResetSettings_Click(object sender, RoutedEventArgs e)
        {
            this.InitializeMiscellaneousTab();
        }

        /// <summary>
        /// Saving also reloads the tab, so the controls show what was stored.
        /// </summary>
        private void btnSaveSettings_Click(object sender, RoutedEventArgs e)
        {
            this.SaveSettingRow();
            this.InitializeMiscellaneousTab();
        }

        /// <summary>
        /// Each settings text box writes straight into the settings row in memory, and only when
        /// exactly one settings row is loaded.
        /// </summary>
        private void txtXMLGeneralLabel_TextChanged(object sender, TextChangedEventArgs eventArgs)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                if (settingRow != null)
                {
                    settingRow.GlobalTag = this.txtXMLGeneralLabel.Text;
                }
            }
        }

        private void txtXMLGroupLabel_TextChanged(object sender, TextChangedEventArgs e)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                if (settingRow != null)
                {
                    settingRow.GroupTag = this.txtXMLGroupLabel.Text;
                }
            }
        }

        private void txtXMLRowLabel_TextChanged(object sender, TextChangedEventArgs eventArgs)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                if (settingRow != null)
                {
                    settingRow.RowTag = this.txtXMLRowLabel.Text;
                }
            }
        }

        private void txtLinkChar_TextChanged(object sender, TextChangedEventArgs eventArgs)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                if (settingRow != null)
                {
                    settingRow.LinkCharacter = this.txtLinkChar.Text;
                }
            }
        }

        private void txtDecimalChar_TextChanged(object sender, TextChangedEventArgs eventArgs)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;
                if (settingRow != null)
                {
                    settingRow.DecimalPoint = this.txtDecimalChar.Text;
                }
            }
        }
	    
        private void cmbLeadsheet_SelectionChanged(object sender, SelectionChangedEventArgs eventArgs)
        {
            if (this.bb_settings.Rows.Count == 1)
            {
                dsTordeLix.bb_settingsRow settingRow = this.bb_settings.Rows[0] as dsTordeLix.bb_settingsRow;

                if (settingRow != null)
                {
                    // No selection stores an empty template name.
                    ComboBoxItem selectedItem = this.cmbLeadsheet.SelectedItem as ComboBoxItem;
                    if (selectedItem != null)
                    {
                        settingRow.LeadsheetTemplate = (string)selectedItem.Content;
                    }
                    else
                    {
                        settingRow.LeadsheetTemplate = string.Empty;
                    }
                }
            }
        }
        
            #endregion


        #region Languages
        /// <summary>
        /// Opens the language popup in insert mode with empty fields.
        /// </summary>
        private void mnuLangInsert_Click(object sender, RoutedEventArgs e)
        {
            this.txtPopupLanguageCode.Text = "";
            this.txtPopupLanguageOmschrijving.Text = "";
            this.PopupLanguages.Placement = PlacementMode.Mouse;
            this.PopupLanguages.StaysOpen = true;
            this.PopupLanguages.IsOpen = true;
            this.bInsertLanguage = true;
        }
        private void btnPopupLanguageClose_Click(object sender, RoutedEventArgs e)
        {
            this.PopupLanguages.IsOpen = false;
            this.tbMain.IsEnabled = true;
        }

        private void btnPopupLanguageOK_Click(object sender, RoutedEventArgs e)
        {
            string tableName = this.bb_languages.TableName;
            string colnameIDLang = this.bb_languages.LanguageIDColumn.ColumnName;
            string colnameDescrLang = this.bb_languages.DescriptionColumn.ColumnName;

            if (this.bInsertLanguage == true)
            {
                // A new code must be non-empty and unique; it is trimmed and upper-cased before
                // both the check and the insert, so " nl " is checked and stored as NL.
                if (this.txtPopupLanguageCode.Text.Trim().Length == 0)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(this.sMsgLanguageNotEmpty, this);
                    return;
                }
                if (this.DB.GetValue(colnameIDLang, tableName, colnameIDLang + " = '" + SqlText(this.txtPopupLanguageCode.Text.Trim().ToUpper()) + "'", "").ToString().Length > 0)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(this.sMsgLanguageDuplicate, this);
                    return;
                }
                Hashtable iHash = new Hashtable();
                iHash.Add(colnameIDLang, this.txtPopupLanguageCode.Text.Trim().ToUpper());
                iHash.Add(colnameDescrLang, this.txtPopupLanguageOmschrijving.Text.Trim());
                this.DB.InsertRecord(tableName, iHash);
            }
            else
            {
                // In edit mode every column of langRow forms the key, and only the description is
                // updated.
                Hashtable keyHash = this.CopyDataRowToHashTable(this.langRow);
                Hashtable iHash = new Hashtable();
                iHash.Add(colnameDescrLang, this.txtPopupLanguageOmschrijving.Text.Trim());
                this.DB.UpdateRecords(tableName, iHash, keyHash);
            }

            this.PopupLanguages.IsOpen = false;
            this.InitializeMiscellaneousTab();
            this.tbMain.IsEnabled = true;
        }
        public int tessie(int num1, int num2)
        {
            {
                int gg = num1 + num2;
                string test = "lll" + gg;
                return 5;
            }

        }
        #endregion


        #region Leadsheets
        private void InitializeLeadsheetTab()
        {
            // Loads once; the refresh handler clears the flag.
            if (this.bLeadsheetTabInitialized == true)
            {
                return;
            }
            this.bLeadsheetTabInitialized = true;
            this.cmbLeadsheetCode.SelectedValue = null;
            // The template and settings combo handlers are detached while the lists and trees are
            // reset, and attached again at the end.
            this.cmbSjabloon.SelectionChanged -= new SelectionChangedEventHandler(this.cmbSjabloon_SelectionChanged);
            this.cmbLeadsheet.SelectionChanged -= new SelectionChangedEventHandler(this.cmbLeadsheet_SelectionChanged);

            this.cmbSjabloon.DataContext = null;
            this.cmbLeadsheet.DataContext = null;
            this.tvUnselected.Items.Clear();
            this.tvSelected.Items.Clear();
            this.lvwDetailsBrugcodes.DataContext = null;

            // Both tree helpers are created once, with check boxes, and kept across refreshes.
            if (this.UnselectedBridge == null)
            {
                this.UnselectedBridge = new TreeViewData(this.tvUnselected, null);
                this.UnselectedBridge.CheckBoxes = true;
            }
            if (this.SelectedBridge == null)
            {
                this.SelectedBridge = new TreeViewData(this.tvSelected, null);
                this.SelectedBridge.CheckBoxes = true;
            }

            // Standaard leadsheet instelling terughalen
            this.currentForeBrush = (System.Windows.Media.SolidColorBrush)(this.lblLeadsheetCode.Foreground);

            // Selectielijsten vullen
            DataTable dTable = new DataTable();

            // Templates come from tblRubrieken and tblGeleideAccContrRubrieken, UNION removes
            // duplicates and the view sorts by name; no template is selected, so the trees stay
            // empty until the user picks one.
            this.DB.GetData("SELECT DISTINCT RubriekSjabloon as code, RubriekSjabloon as naam FROM tblRubrieken " +
                            "union " +
                            "SELECT DISTINCT RubriekSjabloon as code, RubriekSjabloon as naam FROM tblGeleideAccContrRubrieken",
                dTable);
            dTable.DefaultView.Sort = "naam ASC";
            this.cmbSjabloon.DataContext = dTable;
            this.cmbSjabloon.SelectedValuePath = "code";
            this.cmbSjabloon.SelectedIndex = -1;

            string sStandaardSjabloonKlant = this.DB.GetValue("LeadsheetTemplate", "bb_settings", "Standaard PM Rubriekenschema").ToString();

            this.tblRubrieken.Clear();
            // terug zetten na het opvullen van de gegevens
            this.cmbSjabloon.SelectionChanged += new SelectionChangedEventHandler(this.cmbSjabloon_SelectionChanged);
            this.cmbLeadsheet.SelectionChanged += new SelectionChangedEventHandler(this.cmbLeadsheet_SelectionChanged);


            MISC.SetCursor(this, false);

        }

        private void cmbSjabloon_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Detaches the tab handler while the code list is rebuilt and clears the leadsheet
            // re-entry guard.
            this.tbMain.SelectionChanged -= new SelectionChangedEventHandler(this.tbMain_SelectionChanged);
            this.inInitLeadsheet = false;

            // Nieuwe tabel opvullen
            if (this.LeadsheetRubrieken != null)
            {
                LeadsheetRubrieken.Rows.Clear();
            }
            else
            {
                this.LeadsheetRubrieken = new DataTable();
            }

            // Leadsheetcodes uit het geselecteerde rubriekschema
            if (this.cmbSjabloon.SelectedItem != null)
            {
                // Lists the template's leadsheet codes with BBLeadSheetJN = 1; the right outer
                // join keeps codes without a linked sub-code, and MIN(SubCode) is null exactly
                // when none is linked.
                string lijstcode3 = this.cmbSjabloon.SelectedValue.ToString();

                string ssql = "";
                ssql = "SELECT DISTINCT tblRubrieken.SubRubriekID,  "
                      + "MIN(tblRubrieken.SubRubriekOmschrijving) AS SubRubriekOmschrijving,   tblRubrieken.RubriekSjabloon AS RubriekSjabloon,   MIN(bb_LeadsheetSubCodes.SubCode) as SubCode "
                      + "FROM bb_LeadsheetSubCodes "
                      + "RIGHT OUTER JOIN tblRubrieken ON "
                      + "    bb_LeadsheetSubCodes.LeadsheetCode = tblRubrieken.SubRubriekID   "
                      + "       and bb_LeadsheetSubCodes.RubriekSjabloon = tblRubrieken.RubriekSjabloon "
                      + "WHERE tblRubrieken.RubriekSjabloon = '" + SqlText(lijstcode3) + "' "
                      + " AND   tblRubrieken.BBLeadSheetJN = 1 "
                      + "GROUP BY tblRubrieken.SubRubriekID, tblRubrieken.RubriekSjabloon ";
                this.DB.GetData(ssql, LeadsheetRubrieken);

                if (this.DB.DbError())
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(this.DB.GetErrorMessages(false), this);
                }

                // Gekoppeld is added once and set true for each code with at least one linked
                // sub-code.
                if (LeadsheetRubrieken.Columns.IndexOf("Gekoppeld") == -1)
                {
                    DataColumn dc = new DataColumn();
                    dc.DataType = System.Type.GetType("System.Boolean");
                    dc.DefaultValue = false;
                    dc.ColumnName = "Gekoppeld";
                    LeadsheetRubrieken.Columns.Add(dc);
                }

                foreach (DataRow drLead in LeadsheetRubrieken.Rows)
                {
                    if (drLead["SubCode"] != DBNull.Value)
                        drLead["Gekoppeld"] = true;
                    else
                        drLead["Gekoppeld"] = false;
                }
                // AcceptChanges marks the computed values as unchanged.
                LeadsheetRubrieken.AcceptChanges();

                cmbLeadsheetCode.DataContext = LeadsheetRubrieken;
                cmbLeadsheetCode.SelectedValuePath = "SubRubriekID";
                cmbLeadsheetCode.SelectedIndex = -1;
            }
            else
            {
                // Without a template the code list is unbound and the table disposed.
                this.cmbLeadsheetCode.DataContext = null;
                if (this.LeadsheetRubrieken != null)
                {
                    this.LeadsheetRubrieken.Dispose();
                    this.LeadsheetRubrieken = null;
                }
            }
            // The first code is then selected.
            this.cmbLeadsheetCode.SelectedIndex = 0;
            this.tbMain.SelectionChanged += new SelectionChangedEventHandler(this.tbMain_SelectionChanged);
        }

        private void btnGoToSelected_Click(object sender, RoutedEventArgs e)
        {
            // Without a leadsheet code the label turns red and nothing moves.
            if (this.cmbLeadsheetCode.SelectedValue == null)
            {
                this.lblLeadsheetCode.Foreground = this.red;
                return;
            }
            string currentChild = "";
            string currentParent = "";
            // The headers of the clicked item and its parent are kept so the same entries can be
            // found again after both trees are rebuilt.
            if (this.UnselectedBridge.LeftClickedItem != null)
            {
                currentChild = this.UnselectedBridge.LeftClickedItem.Header.ToString();
                if (this.UnselectedBridge.LeftClickedItem.Parent is TreeViewItem)
                    currentParent = (this.UnselectedBridge.LeftClickedItem.Parent as TreeViewItem).Header.ToString();

                // Links every last-level code at or below the clicked item to the selected
                // leadsheet code.
                this.InsertSubCodes(this.UnselectedBridge.LeftClickedItem);
            }
            // Rebuilds both trees and the details list, selects the moved entry by header in the
            // target tree and, when it had a parent, selects that parent by header in the source
            // tree and expands that tree's current clicked item.
            this.cmbLeadsheetCode_SelectionChanged(null, null);
            this.SelectedBridge.SetSelectedItem(this.SelectedBridge.BaseTreeView, currentChild);
            if (currentParent.Length > 0)
            {
                this.UnselectedBridge.SetSelectedItem(this.UnselectedBridge.BaseTreeView, currentParent);
                this.UnselectedBridge.ExpandItem(this.UnselectedBridge.LeftClickedItem);
            }
            this.tvUnselected.Focus();
        }

        /// <summary>
        /// Reverse move: unlinks the last-level codes at or below the clicked item in the linked
        /// tree, then rebuilds and reselects in the same way.
        /// </summary>
        private void btnGoToUnselected_Click(object sender, RoutedEventArgs e)
        {
            if (this.cmbLeadsheetCode.SelectedValue == null)
            {
                this.lblLeadsheetCode.Foreground = this.red;
                return;
            }
            string currentChild = "";
            string currentParent = "";
            if (this.SelectedBridge.LeftClickedItem != null)
            {
                currentChild = this.SelectedBridge.LeftClickedItem.Header.ToString();
                if (this.SelectedBridge.LeftClickedItem.Parent is TreeViewItem)
                    currentParent = (this.SelectedBridge.LeftClickedItem.Parent as TreeViewItem).Header.ToString();
                this.DeleteSubCodes(this.SelectedBridge.LeftClickedItem);
            }
            this.cmbLeadsheetCode_SelectionChanged(null, null);
            this.UnselectedBridge.SetSelectedItem(this.UnselectedBridge.BaseTreeView, currentChild);
            if (currentParent.Length > 0)
            {
                this.SelectedBridge.SetSelectedItem(this.SelectedBridge.BaseTreeView, currentParent);
                this.SelectedBridge.ExpandItem(this.SelectedBridge.LeftClickedItem);
            }
            this.tvSelected.Focus();
        }

        /// <summary>
        /// Recursive: a last-level row inserts one link of template, leadsheet code and bridge
        /// code, and any other row recurses into its child items; items with no bridge scheme row
        /// in Tag are skipped.
        /// </summary>
        private void InsertSubCodes(TreeViewItem ti)
        {
            if (ti == null)
                return;
            dsTordeLix.bb_bridgeschemeRow ItemBSR = ti.Tag as dsTordeLix.bb_bridgeschemeRow;
            string sRubriekSjabloon = "Standaard PM Rubriekenschema";
            // The template comes from the data row of the selected leadsheet code, replacing the
            // default name.
            sRubriekSjabloon = MISC.GetSelectedDataRowFromCombo(this.cmbLeadsheetCode)["RubriekSjabloon"].ToString();
            if (ItemBSR == null)
                return;
            if (ItemBSR.LastLevel == "Y")
            {
                this.DB.ExecSQL("INSERT INTO bb_leadsheetsubcodes (RubriekSjabloon, LeadsheetCode, SubCode) values('" + SqlText(sRubriekSjabloon) + "', '" + SqlText(this.cmbLeadsheetCode.SelectedValue.ToString().Trim()) + "','" + SqlText(ItemBSR.BridgeCode) + "')");
            }
            else
            {
                foreach (TreeViewItem TVI in ti.Items)
                {
                    this.InsertSubCodes(TVI);
                }
            }
        }

        private void DeleteSubCodes(TreeViewItem ti)
        {
            if (ti == null)
                return;
            dsTordeLix.bb_bridgeschemeRow ItemBSR = ti.Tag as dsTordeLix.bb_bridgeschemeRow;
            string sRubriekSjabloon = "Standaard PM Rubriekenschema";
            sRubriekSjabloon = MISC.GetSelectedDataRowFromCombo(this.cmbLeadsheetCode)["RubriekSjabloon"].ToString();
            if (ItemBSR == null)
                return;
            if (ItemBSR.LastLevel == "Y")
            {
                // A link is removed only when tblGeleideAccContrRubrieken has no row for this
                // leadsheet code and template, shown by the -1 fallback; otherwise a message names
                // the template, leadsheet code, sub-code and description.
                if (Convert.ToInt32(this.DB.GetValue("IDRubr", "tblGeleideAccContrRubrieken", "LeadsheetCode = '" + SqlText(this.cmbLeadsheetCode.SelectedValue.ToString()) + "' and RubriekSjabloon = '" + SqlText(sRubriekSjabloon) + "'", "-1")) == -1)
                {
                    this.DB.ExecSQL("delete from bb_leadsheetsubcodes where LeadsheetCode = '" + SqlText(this.cmbLeadsheetCode.SelectedValue.ToString()) + "' and RubriekSjabloon = '" + SqlText(sRubriekSjabloon) + "' and SubCode = '" + SqlText(ItemBSR.BridgeCode) + "'");
                }
                else
                {
                    BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgSubCodeStillUsed]
                                      + Environment.NewLine + "Rubrieksjabloon : " + sRubriekSjabloon
                                      + Environment.NewLine + "Leadsheet       : " + this.cmbLeadsheetCode.SelectedValue.ToString()
                                      + Environment.NewLine + "Subcode         : " + ItemBSR.BridgeCode
                                      + Environment.NewLine + "Omschrijving    : " + ItemBSR.Description, this);
                }
            }
            else
            {
                foreach (TreeViewItem TVI in ti.Items)
                {
                    this.DeleteSubCodes(TVI);
                }
            }
        }
        private void cmbLeadsheetCode_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // inInitLeadsheet is set on entry and cleared only at the end of a full rebuild; an
            // early return leaves it set, and the drop-down closed handlers or a template change
            // clear it again.
            if (this.inInitLeadsheet == true)
                return;

            this.inInitLeadsheet = true;

            if ((this.cmbLeadsheetCode.SelectedValue == null) || (this.LeadsheetRubrieken == null) || (this.cmbLeadsheetCode.SelectedValue == null) || (this.cmbLeadsheetCode.SelectedIndex < 0))
            {
                return;
            }
            this.tbMain.SelectionChanged -= new SelectionChangedEventHandler(this.tbMain_SelectionChanged);
            MISC.SetCursor(this, true);
            // Both tables and the clicked items are reset because the trees are about to be
            // rebuilt.
            this.bb_bridgeschemeUnselected.Clear();
            this.bb_bridgeschemeSelected.Clear();

            this.SelectedBridge.LeftClickedItem = null;
            this.UnselectedBridge.LeftClickedItem = null;


            string sRubriekSjabloon = "Standaard PM Rubriekenschema";
            string sLeadsheetCode = "";
            // Template and leadsheet code are read from the data row of the selected code.
            DataRow dr = MISC.GetSelectedDataRowFromCombo(this.cmbLeadsheetCode);
            sRubriekSjabloon = dr["RubriekSjabloon"].ToString();
            sLeadsheetCode = dr["SubRubriekID"].ToString();
            this.lblLeadsheetCode.Foreground = this.currentForeBrush;



            // Linkerboom selecteren
            string strSQLSubSelected = "(select subcode from bb_LeadsheetSubCodes where leadsheetcode = '" + SqlText(sLeadsheetCode) + "' and RubriekSjabloon = '" + SqlText(sRubriekSjabloon) + "')";
            // The linked tree gets three kinds of rows for the current language: the sub-codes
            // linked to this leadsheet code and template, their parents, and the roots (Parent
            // '0') above those parents, so AddChildren can build whole paths from the roots.
            string strSQLParent = "Select parent from bb_bridgescheme where languageID = '" + this._languageId + "' and bridgecode in (select Parent from bb_bridgescheme where languageID = '" + this._languageId + "' and bridgecode in " + strSQLSubSelected + ")";
            string strSQLSelected = "select distinct * from bb_bridgescheme where languageID = '" + this._languageId + "' and ( bridgecode in " + strSQLSubSelected
                        + " or BridgeCode in (select Parent from bb_bridgescheme where languageID = '" + this._languageId + "' and bridgecode in " + strSQLSubSelected
                        + ") or (Parent = '0' AND BridgeCode IN (" + strSQLParent + ")))";

            this.DB.GetData(strSQLSelected, this.bb_bridgeschemeSelected);

            if (this.DB.ErrorCount > 0)
            {
                this.DB.GetErrorMessages(false);
            }


            // Rechterboom selecteren
            string strSQLUnselected = "select distinct * from bb_bridgescheme where languageID = '" + this._languageId + "' ";
            bool bFirst = true;
            // The unlinked tree starts from the last-level codes not linked to any leadsheet code
            // in this template.
            strSQLUnselected += "AND LastLevel = 'Y' AND bridgecode NOT IN ( select subcode from bb_LeadsheetSubCodes where RubriekSjabloon = '" + SqlText(sRubriekSjabloon) + "')";
            this.DB.GetData(strSQLUnselected, this.bb_bridgeschemeUnselected);

            if (this.DB.ErrorCount > 0)
            {
                this.DB.GetErrorMessages(false);
            }
            // Two further queries add the level-2 parents of those codes and the roots above them,
            // each built from an IN list of the previous result's Parent values; codes 1110 and
            // 1120 under 1100 give IN ('1100'), and 1100 under 1000 then gives IN ('1000').
            strSQLUnselected = "select distinct * from bb_bridgescheme where languageID = '" + this._languageId + "' ";
            strSQLUnselected += "AND LastLevel = 'N' AND BridgeCode IN (";
            bFirst = true;
            foreach (dsTordeLix.bb_bridgeschemeRow uRow in this.bb_bridgeschemeUnselected.Rows)
            {
                if (!bFirst)
                    strSQLUnselected += ",";
                bFirst = false;
                strSQLUnselected += "'" + SqlText(uRow.Parent) + "'";
            }
            strSQLUnselected += ")";
            dsTordeLix.bb_bridgeschemeDataTable tempdata = new dsTordeLix.bb_bridgeschemeDataTable();
            this.DB.GetData(strSQLUnselected, tempdata);

            if (this.DB.ErrorCount > 0)
            {
                this.DB.GetErrorMessages(false);
            }
            strSQLUnselected = "select distinct * from bb_bridgescheme where languageID = '" + this._languageId + "' ";
            strSQLUnselected += "AND LastLevel = 'N' AND BridgeCode IN (";
            bFirst = true;
            foreach (dsTordeLix.bb_bridgeschemeRow uRow in tempdata.Rows)
            {
                // Each level-2 row is copied into the unlinked table while its Parent is added to
                // the next list.
                this.bb_bridgeschemeUnselected.ImportRow(uRow);
                if (!bFirst)
                    strSQLUnselected += ",";
                bFirst = false;
                strSQLUnselected += "'" + SqlText(uRow.Parent) + "'";
            }
            strSQLUnselected += ")";
            dsTordeLix.bb_bridgeschemeDataTable tempdata2 = new dsTordeLix.bb_bridgeschemeDataTable();
            this.DB.GetData(strSQLUnselected, tempdata2);


            if (this.DB.ErrorCount > 0)
            {
                this.DB.GetErrorMessages(false);
            }
            foreach (dsTordeLix.bb_bridgeschemeRow uRow in tempdata2.Rows)
            {
                this.bb_bridgeschemeUnselected.ImportRow(uRow);
            }
            tempdata.Dispose();
            tempdata2.Dispose();

            // Both trees are rebuilt from the two tables, and AddChildren drops branches without
            // leaves at the top two levels.
            this.tvUnselected.Items.Clear();
            AddChildren(this.UnselectedBridge, null, 0, this.bb_bridgeschemeUnselected);
            this.tvSelected.Items.Clear();
            AddChildren(this.SelectedBridge, null, 0, this.bb_bridgeschemeSelected);
            MISC.SetCursor(this, false);

            // Rechergegevens
            this.bb_bridgeschemeDetails.Rows.Clear();

            DataSet ds = this.bb_bridgeschemeDetails.DataSet;
            // LeadsheetCode is added to the typed table once and ActivePassive allowed to be null,
            // so the joined rows fit.
            if (this.bb_bridgeschemeDetails.Columns.IndexOf("LeadsheetCode") < 0)
            {
                DataColumn lc = new DataColumn("LeadsheetCode", typeof(string));
                lc.AllowDBNull = true;
                this.bb_bridgeschemeDetails.Columns.Add(lc);
                this.bb_bridgeschemeDetails.Columns["ActivePassive"].AllowDBNull = true;
            }
            this.lvwDetailsBrugcodes.DataContext = null;

            // The details list shows every bridge code linked to any leadsheet code in this
            // template, with that leadsheet code, ordered by the first column, BridgeCode.
            string strSQL = "Select distinct	b.BridgeCode, b.Description, b.TurnoverCode, b.PLB, b.LanguageID, b.Parent, b.LastLevel, b.ActivePassive, l.LeadsheetCode";
            strSQL += " FROM bb_Bridgescheme b, bb_LeadsheetSubCodes l where b.languageID = '" + this._languageId + "'";
            strSQL += " AND l.subcode = b.bridgecode and l.RubriekSjabloon = '" + SqlText(sRubriekSjabloon) + "' ";
            strSQL += " AND b.BridgeCode is not null AND l.RubriekSjabloon is not null";
            strSQL += " order by 1";

            // Constraints are cleared before the table is filled with the joined rows.
            this.bb_bridgeschemeDetails.Constraints.Clear();
            this.DB.GetData(strSQL, this.bb_bridgeschemeDetails);
            this.lvwDetailsBrugcodes.DataContext = this.bb_bridgeschemeDetails;
            if (this.DB.ErrorCount > 0)
            {
                this.DB.GetErrorMessages(false);
            }
            // Scrolls back to the first row when there are rows.
            if (this.lvwDetailsBrugcodes.Items.Count > 0)
            {
                this.lvwDetailsBrugcodes.ScrollIntoView(this.lvwDetailsBrugcodes.Items[0]);
            }
            // Clears the re-entry guard and attaches the tab handler again.
            this.inInitLeadsheet = false;
            this.tbMain.SelectionChanged += new SelectionChangedEventHandler(this.tbMain_SelectionChanged);
        }
        #endregion

        #region Events

        /// <summary>
        /// A left press records which tree a drag starts from before passing the press to the tree
        /// helper.
        /// </summary>
        private void tvSelected_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.tvdCurrent = this.SelectedBridge;
            this.SelectedBridge.LeftButtonDown(e);
        }

        private void tvUnselected_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.tvdCurrent = this.UnselectedBridge;
            this.UnselectedBridge.LeftButtonDown(e);
        }

        /// <summary>
        /// Dragging within its own tree shows no effect, and dragging in from the other tree shows
        /// a link effect.
        /// </summary>
        private void tvSelected_DragOver(object sender, DragEventArgs e)
        {
            if (this.tvdCurrent == this.SelectedBridge)
            {
                this.SelectedBridge.tvwDragDropEffects = DragDropEffects.None;
                return;
            }
            this.SelectedBridge.tvwDragDropEffects = DragDropEffects.Link;
        }

        private void tvUnselected_DragOver(object sender, DragEventArgs e)
        {
            if (tvdCurrent == this.UnselectedBridge)
            {
                this.UnselectedBridge.tvwDragDropEffects = DragDropEffects.None;
                return;
            }
            this.UnselectedBridge.tvwDragDropEffects = DragDropEffects.Link;
        }

        /// <summary>
        /// A drop coming from the other tree runs the same move as the arrow button, then clears
        /// the source.
        /// </summary>
        private void tvUnselected_Drop(object sender, DragEventArgs e)
        {
            if ((this.tvdCurrent == this.UnselectedBridge) || (this.tvdCurrent == null))
                return;
            btnGoToUnselected_Click(null, null);
            this.tvdCurrent = null;
        }

        private void tvSelected_Drop(object sender, DragEventArgs e)
        {
            if ((this.tvdCurrent == this.SelectedBridge) || (this.tvdCurrent == null))
                return;
            btnGoToSelected_Click(null, null);
            this.tvdCurrent = null;
        }

        /// <summary>
        /// Releasing the button clears the source tree, so a later drop does nothing.
        /// </summary>
        private void tvUnselected_PreviewMouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            this.tvdCurrent = null;
        }

        private void tvSelected_PreviewMouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            this.tvdCurrent = null;
        }

        /// <summary>
        /// Enter moves the selected item to the other tree; focus then goes back to the clicked
        /// item.
        /// </summary>
        private void tvUnselected_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                this.UnselectedBridge.LeftClickedItem = (TreeViewItem)this.tvUnselected.SelectedItem;
                btnGoToSelected_Click(null, null);
            }
            if ((this.UnselectedBridge != null) && (this.UnselectedBridge.LeftClickedItem != null))
            {
                this.UnselectedBridge.LeftClickedItem.Focus();
            }
        }

        private void tvSelected_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                this.SelectedBridge.LeftClickedItem = (TreeViewItem)this.tvSelected.SelectedItem;
                btnGoToUnselected_Click(null, null);
            }
            if ((this.SelectedBridge != null) && (this.SelectedBridge.LeftClickedItem != null))
            {
                this.SelectedBridge.LeftClickedItem.Focus();
            }
        }

        /// <summary>
        /// While the template drop-down is open the tab tooltip shows the combo's own tooltip;
        /// closing restores the tab text and clears the leadsheet guard.
        /// </summary>
        private void cmbLeadsheet_DropDownOpened(object sender, EventArgs e)
        {
            this.tabLeadsheet.ToolTip = ((ComboBox)sender).ToolTip;
        }

        private void cmbLeadsheet_DropDownClosed(object sender, EventArgs e)
        {
            this.inInitLeadsheet = false;
            this.tabLeadsheet.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sLeadsheetInfoText].ToString());
        }

        private void cmbLeadsheetCode_DropDownClosed(object sender, EventArgs e)
        {
            inInitLeadsheet = false;
        }

        #region Progress
        private void InitializeProgressTab()
        {
            if (this.bProgressTabInitialized == true)
            {
                return;
            }
            this.bProgressTabInitialized = true;
            // The year handler is detached while the combo is filled.
            this.cmbJaren.SelectionChanged -= new System.Windows.Controls.SelectionChangedEventHandler(this.cmbJaren_SelectionChanged);
            cmbJaren.Items.Clear();
            // The combo is filled twice: first with plain year strings, then replaced with
            // ComboBoxItems for the current year and the nine before it.
            for (int iDis = DateTime.Today.Year; iDis > DateTime.Today.Year - 10; iDis--)
            {
                cmbJaren.Items.Add(iDis.ToString());
            }
            cmbJaren.SelectedIndex = 0;

            System.Type nType;
            // Columns are created once: company ID, name and search code, then Periode1 to
            // Periode13, so period p sits at column index p + 2.
            if (this.DTProgress.Columns.Count == 0)
            {
                // DPP-15107 Maak lijst erm alleen met namen, zo zien ze er veel mooier uit
                nType = System.Type.GetType("System.String");
                this.DTProgress.Columns.Add("CompanyID", nType);
                this.DTProgress.Columns.Add("BedrijfsNaam", nType);
                this.DTProgress.Columns.Add("Zoekcode", nType);
                this.DTProgress.Columns.Add("Periode1", nType);
                this.DTProgress.Columns.Add("Periode2", nType);
                this.DTProgress.Columns.Add("Periode3", nType);
                this.DTProgress.Columns.Add("Periode4", nType);
                this.DTProgress.Columns.Add("Periode5", nType);
                this.DTProgress.Columns.Add("Periode6", nType);
                this.DTProgress.Columns.Add("Periode7", nType);
                this.DTProgress.Columns.Add("Periode8", nType);
                this.DTProgress.Columns.Add("Periode9", nType);
                this.DTProgress.Columns.Add("Periode10", nType);
                this.DTProgress.Columns.Add("Periode11", nType);
                this.DTProgress.Columns.Add("Periode12", nType);
                this.DTProgress.Columns.Add("Periode13", nType);
            }
            this.DTProgress.Clear();
            
            MISC.SetCursor(this, true);

            // Lists companies from tblNAW joined to Klanten with Vervallen, IsProspect and
            // IsParticulier all 0, ordered by name.
            this.DB.GetData("Select distinct tblNAW.RelatieID as CompanyID, BedrijfsNaam, ZoekCode FROM tblNAW, Klanten where tblNAW.RelatieID = klanten.RelatieID and Vervallen = 0 and IsProspect = 0 and IsParticulier = 0 order by 2", this.DTProgress);

            this.lvwProgress.DataContext = this.DTProgress;

            this.cmbJaren.Items.Clear();
            for (int iDis = DateTime.Today.Year; iDis > DateTime.Today.Year - 10; iDis--)
            {
                ComboBoxItem newitem = new ComboBoxItem();
                newitem.Content = iDis;
                this.cmbJaren.Items.Add(newitem);
            }

            MISC.SetCursor(this, false);
            // The handler is attached before index 1 is selected, so that selection, the year
            // before the current one, fills the grid.
            this.cmbJaren.SelectionChanged += new System.Windows.Controls.SelectionChangedEventHandler(this.cmbJaren_SelectionChanged);
            this.cmbJaren.SelectedIndex = 1;
        }

        private void cmbJaren_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.cmbJaren == null)
                return;

            if (cmbJaren.SelectedItem == null)
                return;

            if (cmbJaren.SelectedIndex == -1)
                return;

            MISC.SetCursor(this, true);

            // The period range comes from the from and to combos and is swapped when reversed;
            // from 6 to 3 becomes 3 to 6.
            ComboBoxItem itemVan = (ComboBoxItem)cmbVan.SelectedItem;
            ComboBoxItem itemTM = (ComboBoxItem)cmbTM.SelectedItem;
            int iVan = Convert.ToInt32(itemVan.Content);
            int iTM = Convert.ToInt32(itemTM.Content);

            if (iTM < iVan)
            {
                iTM = Convert.ToInt32(itemVan.Content);
                iVan = Convert.ToInt32(itemTM.Content);
            }

            foreach (DataRow dr in this.DTProgress.Rows)
            {

                // Every period column is cleared, then each period in the range gets the stop
                // image.
                for (int iPer = 0; iPer < 13; iPer++)
                    dr[iPer + 3] = null;

                for (int iPer = iVan; iPer <= iTM; iPer++)
                    dr[iPer + 2] = "pack://application:,,,/PM.Images;component/Dark/Stop16.png";

                DataTable DTTemp = new DataTable();

                ComboBoxItem item = (ComboBoxItem)cmbJaren.SelectedItem;

                // One query per company finds the periods in the range with R-type balance rows
                // for the chosen year, and each found period p gets the check image at column p +
                // 2, so period 4 lands in Periode4.
                if (this.DB.GetData("Select distinct Period from bb_Balance WHERE RBE = 'R' AND CompanyID = " + dr["CompanyID"].ToString() + " AND [Year] = " + item.Content.ToString() + " AND Period BETWEEN " + iVan.ToString() + " AND " + iTM.ToString(), DTTemp) > 0)
                {
                    foreach (DataRow drTemp in DTTemp.Rows)
                    {
                        dr[Convert.ToInt32(drTemp[0]) + 2] = "pack://application:,,,/PM.Images;component/Dark/StateCheck16.png";
                    }
                }
                DTTemp.Dispose();
            }
            MISC.SetCursor(this, false);
        }
        #endregion
        #region Deblock Tab
        private void InitializeDeblockTab()
        {
            // Columns are created once; BlockVrijgeven is the tick column the user sets to choose
            // rows to release.
            if (this.DTBlocked.Columns.Count == 0)
            {

                System.Type sType = System.Type.GetType("System.String");
                System.Type bType = System.Type.GetType("System.Boolean");
                System.Type iType = System.Type.GetType("System.Int32");

                this.DTBlocked.Columns.Add("BlockID", iType);
                this.DTBlocked.Columns.Add("BlockVrijgeven", bType);
                this.DTBlocked.Columns.Add("BlockBedrijf", sType);
                this.DTBlocked.Columns.Add("BlockZoekcode", sType);
                this.DTBlocked.Columns.Add("BlockJaar", iType);
                this.DTBlocked.Columns.Add("BlockPeriode", iType);
            }

            // A non-zero chosen year or period narrows the list, and 0 shows all.
            string Where = "";
            if (this.GekozenJaar != 0)
                Where = " AND a.[Year] = " + this.GekozenJaar.ToString(); ;
            if (this.GekozenPeriode != 0)
                Where += " AND a.[Period] = " + this.GekozenPeriode.ToString(); ;

            this.DTBlocked.Clear();
            // Lists blocked R-type periods per company with an unticked release column, ordered by
            // year and then period.
            string sql = "SELECT a.CompanyID as BlockID," +
                         "       0 as BlockVrijgeven," +
                         "       b.CompanyName as BlockBedrijf," +
                         "       b.SearchCode as BlockZoekcode," +
                         "       a.[Year] as BlockJaar," +
                         "       a.[Period] As BlockPeriode " +
                         " FROM  bb_period_blocked a, bb_company b " +
                         " WHERE a.CompanyID = b.CompanyID " +
                         " AND   RBE         = 'R' " +
                         " AND   Blocked     = 'Y' " + Where +
                         " ORDER BY [Year],[Period]";
            this.DB.GetData(sql, this.DTBlocked);
            this.lvwBlocked.DataContext = this.DTBlocked;
        }
        #endregion

        /// <summary>
        /// Starts the settings program from the working folder when present; otherwise explains
        /// that it is not installed.
        /// </summary>
        private void btnPopupSetup_Click(object sender, RoutedEventArgs e)
        {
            if (System.IO.File.Exists(@".\PM-Instellingen.exe"))
            {
                System.Diagnostics.Process.Start(@".\PM-Instellingen.exe");
            }
            else
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(htTeksten[sMsgSettingsNotFound].ToString(), this);
            }
        }

        private void btnDeblock_Click(object sender, RoutedEventArgs e)
        {
            int health = 0;
            // First counts the ticked rows to size the statement array.
            foreach (DataRow dr in this.DTBlocked.Rows)
            {
                if ((bool)(dr["BlockVrijgeven"] as bool?) == true)
                    health++;
            }

            if (health > 0)
            {
                StringBuilder SQLStat = new StringBuilder("");
                string[] _SQLStats;
                _SQLStats = new string[health];
                health = 0;
                // Builds one DELETE per ticked row, keyed by company, year and period, reusing and
                // emptying one StringBuilder, and runs them all in a single ExecSQL call.
                foreach (DataRow dr in this.DTBlocked.Rows)
                {
                    if (dr["BlockVrijgeven"] as bool? == true)
                    {
                        SQLStat.AppendFormat("DELETE FROM bb_Period_blocked where CompanyID = {0} AND [Year] = {1} and [Period] = {2}", dr["BlockID"].ToString(), dr["BlockJaar"].ToString(), dr["BlockPeriode"].ToString());
                        _SQLStats[health++] = SQLStat.ToString();
                        SQLStat.Remove(0, SQLStat.Length);
                    }
                }
                DB.ExecSQL(_SQLStats);

                if (this.DB.ErrorCount > 0)
                {
                    this.DB.GetErrorMessages(true);
                }

                // The list is reloaded only when something was released.
                this.InitializeDeblockTab();
            }
        }

        /// <summary>
        /// "Alles" or text that is not a number means 0, that is all years; with no selection the
        /// first item is used.
        /// </summary>
        private void cmbBlockJaar_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.FilterJaar == null)
                return;

            if (this.FilterJaar.SelectedIndex == -1)
                this.FilterJaar.SelectedIndex = 0;
            ComboBoxItem item = this.FilterJaar.Items[this.FilterJaar.SelectedIndex] as ComboBoxItem;
            if (item.Content.ToString().ToLower() == "alles")
                this.GekozenJaar = 0;
            else if (int.TryParse(item.Content.ToString(), out this.GekozenJaar) == false)
                this.GekozenJaar = 0;

            this.InitializeDeblockTab();
        }

        /// <summary>
        /// On the first drop-down open the combo is captured and filled with "Alles" plus each year
        /// that has blocked rows, newest first, and later opens return at once; the selection
        /// handler is attached again only when at least one such year exists.
        /// </summary>
        private void cmbBlockJaar_DropDownOpened(object sender, EventArgs e)
        {
            if (this.FilterJaar == null)
                this.FilterJaar = sender as ComboBox;
            else
                return;

            this.FilterJaar.SelectionChanged -= new System.Windows.Controls.SelectionChangedEventHandler(this.cmbBlockJaar_SelectionChanged);

            string Stat = "SELECT Distinct [Year]  FROM  bb_period_blocked WHERE RBE = 'R' AND Blocked = 'Y' ORDER BY [Year] DESC";
            System.Data.DataTable dt = new System.Data.DataTable();
            this.DB.GetData(Stat, dt);
            this.FilterJaar.Items.Clear();
            ComboBoxItem Item = new ComboBoxItem();
            Item.Content = "Alles";
            FilterJaar.Items.Add(Item);
            if (dt.Rows.Count == 0)
                return;

            foreach (DataRow dr in dt.Rows)
            {
                ComboBoxItem item = new ComboBoxItem();
                item.Content = dr[0].ToString();
                this.FilterJaar.Items.Add(item);
            }

            this.FilterJaar.SelectionChanged += new System.Windows.Controls.SelectionChangedEventHandler(this.cmbBlockJaar_SelectionChanged);
        }

        /// <summary>
        /// Same rules as the year filter, applied to the period.
        /// </summary>
        private void cmbBlockPeriode_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (this.FilterPeriode == null)
                return;

            if (this.FilterPeriode.SelectedIndex == -1)
                this.FilterPeriode.SelectedIndex = 0;
            ComboBoxItem item = this.FilterPeriode.Items[this.FilterPeriode.SelectedIndex] as ComboBoxItem;
            if (item.Content.ToString().ToLower() == "alles")
                this.GekozenPeriode = 0;
            else if (int.TryParse(item.Content.ToString(), out this.GekozenPeriode) == false)
                this.GekozenPeriode = 0;

            this.InitializeDeblockTab();
        }

        /// <summary>
        /// Only captures the combo; its items are not filled here.
        /// </summary>
        private void cmbBlockPeriode_DropDownOpened(object sender, EventArgs e)
        {
            if (this.FilterPeriode == null)
                this.FilterPeriode = sender as ComboBox;
        }

        /// <summary>
        /// Closing the template drop-down restores the tab tooltip, clears the guard and rebuilds
        /// the trees for the selected code.
        /// </summary>
        private void cmbSjabloon_DropDownClosed(object sender, EventArgs e)
        {
            this.inInitLeadsheet = false;
            this.tabLeadsheet.ToolTip = this.PMFuncties.SplitToolTip(htTeksten[sLeadsheetInfoText].ToString());
            this.cmbLeadsheetCode_SelectionChanged(null, null);
        }

        private void btnRubrieken_Click(object sender, RoutedEventArgs eventArgs)
        {
            // Only a user whose Beheerder flag is set may start the external maintenance program,
            // which receives the database type, server, database name, trusted flag, user name and
            // person ID as arguments, with "-" for missing values.
            if (MISC.Null2Bool(this.DB.GetValue("Beheerder", "tblPersoneelEigen", "PersoonID = " + BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId.ToString(), false), false) == true)
            {
                BRANODEX.Configuration.DataBaseInfo dbi = BRANODEX.Configuration.ConfigService.Current.DataBaseDetails;
                Process Flame       = new Process();
                Flame.StartInfo.FileName  = "EvvoZa";
                Flame.StartInfo.Arguments = "frmRubriekenBeheer " + (dbi.Type ?? "SQL") + " " + (dbi.ServerNaam ?? "-") + " " + (dbi.DataBaseNaam ?? "-") + " " + (dbi.IsTrusted ? "Yes" : "No") + " - - " + (dbi.GebruikersNaam ?? "-") + " " + iPersoonID + " True - - ~ 2000";
                try
                {
                    // The window waits until that program exits, then reloads the template's code
                    // list and the trees to show its changes.
                    Flame.Start();
                    Flame.WaitForExit();
                }
                catch(Exception ex)
                {
                    BRANODEX.CompositeControls.Show.Dialog.Error(ex.Message, this);
                }

                this.cmbSjabloon_SelectionChanged(null, null);
                this.cmbLeadsheetCode_SelectionChanged(null, null);
            }
        }

        
        #endregion
        #endregion
    }
}
