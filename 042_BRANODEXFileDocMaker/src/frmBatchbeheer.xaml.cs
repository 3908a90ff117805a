/*
 * Lets a user browse document batches by registrant, pick one batch and work on its documents in a
 * grid: open, move, delete, register, send, print or convert them. ContentRendered calls
 * VulPersoneelList, which fills the registrant combo and calls VulBatchesList; selecting a batch
 * runs VulDataGrid, which loads that batch's documents into PMdtSelectedBatch, the table that
 * every action reads. Rows carry a check flag in AanvinkenJN and the state flags BestandBestaatJN
 * and GeregistreerdJN; most actions uncheck rows whose file is missing, then copy the checked rows
 * into a new table for a helper class or dialog. CountSelectedRecords must run after any change to
 * checks or rows, because it decides which buttons are enabled.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Printing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Shapes;
using System.Data.Odbc;
using System.IO;
using System.Threading;
using System.ComponentModel;
using BRANODEX.File.DigiRecord;
using BRANODEX.Configuration;


namespace BRANODEX.File.DocMaker
{
    public partial class frmBatchbeheer : INotifyPropertyChanged
    {
        #region "Common variables"

        /// <summary>
        /// Database wrapper created in the constructor from the ODBC connection string. After
        /// ExecSQL or UpdateRecords, callers test ErrorCount and show GetErrorText(1), so a failed
        /// statement does not throw here.
        /// </summary>
        private DataBase PMdb;
        private readonly Miscelaneous PMmisc = new Miscelaneous();

        private readonly ClsDocMakerCreate clsPMDocMakerCreate = new ClsDocMakerCreate();
        private readonly ClsDocMakerGeneral clsDocmanagement = new ClsDocMakerGeneral();
        private readonly ClsMail clsMail = new ClsMail();
        private readonly ClsPrintAnyFile clsDocPrintAnyFile = new ClsPrintAnyFile();
        private readonly ClsPrintToWord clsPrintToWord = new ClsPrintToWord();

        /// <summary>
        /// Root folder of the digital dossier. A stored path that does not contain it is treated as
        /// relative and expanded with SCreateFullFilePath or SCreateFullDirectoryPath. A new path
        /// under it is shortened with SStripFilePath before it is written back.
        /// </summary>
        readonly string SDigDos = ConfigService.Current.DigitaalDossier;

        /// <summary>
        /// Documents of the batch currently selected in cmbBatches. It is null until VulDataGrid
        /// loads a batch and is replaced by a new table on each load. Its DefaultView, sorted by
        /// Zoekcode and VolledigeNaam, is the grid's source.
        /// </summary>
        private DataTable PMdtSelectedBatch;
        private int priv_iCountSelected;
        /// <summary>
        /// Set by GetBatchMetadata when the batch Type is "Email". CountSelectedRecords uses it to
        /// enable either cmdVerzenden or cmdAfdrukken.
        /// </summary>
        private bool priv_IsEmailBatch = false;
        private string priv_sOnderwerp;
        private string priv_sReferentie;
        private string priv_sDocType;
        private string priv_sDocJaarcode;
        /// <summary>
        /// Printer picked in the printer popup. PrintDocumenten uses it for every type except
        /// "worddocument".
        /// </summary>
        private string priv_sPrinterName;

        /// <summary>
        /// Set by the caller before the window is shown. A batch ID of 0 makes VulBatchesList
        /// select the first batch; a nonzero value selects the batch with that ID.
        /// </summary>
        public int pub_iBatchID;
        /// <summary>
        /// When nonzero, VulDataGrid scrolls to and selects the grid row with this ID.
        /// </summary>
        public int pub_iBatchDocumentID;
        /// <summary>
        /// When 0, VulPersoneelList preselects the logged-in person; otherwise it preselects this
        /// registrant.
        /// </summary>
        public int pub_iRegistrantID;

        /// <summary>
        /// When true, ContentRendered checks optAfgehandeld, so handled batches are listed instead
        /// of open ones.
        /// </summary>
        public bool pub_boolAfgehandeld;

        // DocMaker DigiRecord variables
        private DateTime? _lastCheckedDigiRecordAuthenticated;
        /// <summary>
        /// Cached result of the DigiRecord check, refreshed at most once every three seconds by
        /// IsDigiRecordAuthenticated.
        /// </summary>
        private bool _isDigiRecordAuthenticated;
        /// <summary>
        /// Avoids calling DigiRecordAccess on every read. For example, with a check at second 0,
        /// reads at second 2 return the cached value, while a read at second 4 queries again. The
        /// result is true only when registration is enabled and the session is authenticated.
        /// </summary>
        public bool IsDigiRecordAuthenticated
        {
            get
            {
                // A null timestamp means the value has never been fetched. Otherwise the value is
                // refreshed once "now minus three seconds" is later than the last check.
                if (this._lastCheckedDigiRecordAuthenticated == null
                    || DateTime.Now.Subtract(TimeSpan.FromSeconds(3)) > this._lastCheckedDigiRecordAuthenticated)
                {
                    this._lastCheckedDigiRecordAuthenticated = DateTime.Now;
                    // The timestamp is stored before the query. SetProperty raises
                    // PropertyChanged, named after this property, only when the result differs
                    // from the cached one.
                    this.SetProperty(ref this._isDigiRecordAuthenticated, DigiRecordAccess.IsRegistrationEnabled() && DigiRecordAccess.IsAuthenticated());
                }

                return this._isDigiRecordAuthenticated;
            }
        }

        #endregion

        #region "Main"

        public frmBatchbeheer()
        {
            InitializeComponent();
            // PMdb is created after InitializeComponent. It must exist before ContentRendered,
            // where VulPersoneelList queries it.
            PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);
        }

        /// <summary>
        /// The option is set before the lists are filled because VulBatchesList reads
        /// optNietAfgehandeld to choose between open and handled batches. The printer list is
        /// filled once here.
        /// </summary>
        private void frmBatchbeheer_ContentRendered(object sender, EventArgs e)
        {
            if (this.pub_boolAfgehandeld) // wanneer de optie 'zend batch weer opnieuw' gekozen is, dit scherm tonen van reeds afgehandelde batches.
            {
                this.optAfgehandeld.IsChecked = true;
            }

            this.VulPersoneelList();
            this.listAllPrinters();
        }

        #endregion

        #region "Common"

        #region Property changed support

        // Create the RaisePropertyChanged method to raise the event
        // The calling member's name will be used as the parameter.
        private void RaisePropertyChanged([CallerMemberName] string propertyName = null)
        {
            this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        // Declare the event
        public event PropertyChangedEventHandler PropertyChanged;


        /// <summary>
        /// Returns without raising an event when the default comparer finds the values equal.
        /// Otherwise it stores the new value and raises PropertyChanged with the caller's member
        /// name.
        /// </summary>
        private void SetProperty<TProperty>(ref TProperty field, TProperty value, [CallerMemberName] string propertyName = null)
        {
            if (EqualityComparer<TProperty>.Default.Equals(field, value))
            {
                return;
            }

            field = value;
            this.RaisePropertyChanged(propertyName);
        }

        #endregion

        /// <summary>
        /// Refilling the batch list changes the batch selection, which in turn reloads the grid
        /// through cmbBatches_SelectionChanged.
        /// </summary>
        private void cmbPersoneel_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            this.VulBatchesList(null,null);
        }

        private void cmbBatches_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            this.VulDataGrid();
        }

        /// <summary>
        /// The checkbox writes AanvinkenJN through binding; recounting updates the counter text and
        /// which action buttons are enabled.
        /// </summary>
        private void chk1_Click(object sender, RoutedEventArgs e)
        {
            this.CountSelectedRecords();
        }

        /// <summary>
        /// Opens the document for the clicked grid row. A row with a DigiRecord ID is opened
        /// through DigiRecord; otherwise the file at Bestandspad plus Bestandsnaam is opened.
        /// </summary>
        private void imgToonBestand_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            var drw = GetDataRowView(sender, e);
            if (drw == null)
            {
                return;
            }

            Guid? digiRecordDocumentID = null;
            try
            {
                // For an unregistered row the column holds DBNull, so the unboxing cast throws,
                // the ID stays null and the file path is used instead.
                digiRecordDocumentID = (Guid)drw.Row["DigiRecordDocumentID"];
            }
            catch (Exception)
            {
                // ignored
            }

            if (digiRecordDocumentID != null)
            {
                this.clsDocmanagement.OpenDigiRecordFile(digiRecordDocumentID);
                return;
            }

            string sBestand = drw.Row["Bestandspad"] + "\\" + drw.Row["Bestandsnaam"];
            this.clsDocmanagement.OpenBestand(sBestand);
        }

        private void dgBatches_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {

        }
 
        /// <summary>
        /// Opens the dossier viewer for the clicked row, but first checks that a folder named after
        /// the row's Zoekcode exists directly under the dossier root.
        /// </summary>
        private void imgOpenLocatie_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            var drw = GetDataRowView(sender, e);
            if (drw == null || drw.Row["Zoekcode"] == null)
            {
                return;
            }

            if (Directory.Exists(ConfigService.Current.DigitaalDossier + "\\" + drw.Row["Zoekcode"]) == false)
            {
                this.PMmisc.msgBoxInfo("Op de naam (zoekcode) van de betreffende relatiekoppeling is geen digitaal dossier aangetroffen!", MessageBoxButton.OK, this);
                return;
            }

            // The relation ID is used by ShowLocatieInDossier to look up the company name for the
            // viewer's header.
            var iRelatieID = Convert.ToInt32(drw.Row["RelatieID"]);
            var sBestandspad = drw.Row["Bestandspad"].ToString();
            var sBestandsnaam = drw.Row["Bestandsnaam"].ToString();
            var sBestand = sBestandspad + "\\" + sBestandsnaam;
            if (sBestand != "")
            {
                this.ShowLocatieInDossier(iRelatieID, drw.Row["Zoekcode"].ToString(), sBestand);
            }
        }

        private void imgWijzigLocatie_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.WijzigLocatieInDossier(sender, e);
        }

        private void imgVerwijder_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.VerwijderDocument(sender, e);
        }

        private void imgRegistreer_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.RegistreerDocumentIndividueelInRC(sender, e);
        }

        private void imgEditRegistratie_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            this.ToonRegistratieInRC(sender, e);
        }

        /// <summary>
        /// Checks every row in the view. AcceptChanges then marks the table unchanged, so the check
        /// flags do not show up in GetChanges when edits are saved. The empty catch covers the case
        /// where no batch table is loaded.
        /// </summary>
        private void cmdSelectAll_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Had wel een simpeler manier kunnen zijn: CheckAll(); Maar wel met de toevoeging aanvinken jn false, teneinde alleen records te selecteren die echt bestaan
                foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
                {
                    ddrv.Row["AanvinkenJN"] = true;
                }

                // Row_Changed has already run for each row, but AanvinkenJN is not a tracked
                // column, so the save and restore buttons are not enabled by this.
                this.PMdtSelectedBatch.AcceptChanges();
            }
            catch (Exception)
            {
            }
            this.CountSelectedRecords();
        }

        /// <summary>
        /// Same as select-all but clears every check. The recount then disables the buttons that
        /// need at least one checked row.
        /// </summary>
        private void cmdDeSelectAll_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
                {
                    ddrv.Row["AanvinkenJN"] = false;
                }

                this.PMdtSelectedBatch.AcceptChanges();
            }
            catch (Exception)
            {
            }

            this.CountSelectedRecords();
        }

        private void cmdOpslaan_Click(object sender, RoutedEventArgs e)
        {
            this.WijzigingOpslaanInDB();
        }

        /// <summary>
        /// RejectChanges restores the values each row had at the last AcceptChanges, undoing
        /// unsaved edits to Documentdatum, Toelichting and Trefwoorden.
        /// </summary>
        private void cmdHerstellen_Click(object sender, RoutedEventArgs e)
        {
            if (this.PMdtSelectedBatch != null)
            {
                this.PMdtSelectedBatch.RejectChanges();
            }
            this.cmdOpslaan.IsEnabled = false;
            this.cmdHerstellen.IsEnabled = false;
        }

        /// <summary>
        /// CountSelectedRecords enables this button only for a "Worddocument" batch in which every
        /// listed row is checked.
        /// </summary>
        private void cmdWordNaarPdf_Click(object sender, RoutedEventArgs e)
        {
            this.OmzettenNaarType(".pdf","");
        }

        /// <summary>
        /// Sender data is loaded first because the account check needs doc_sAfzenderEMail. Then
        /// each row must have a recipient address and a mail template must be found. Any failed
        /// step stops the conversion; an empty template path means no template was chosen.
        /// </summary>
        private void cmdPdfNaarMail_Click(object sender, RoutedEventArgs e)
        {
            this.clsPMDocMakerCreate.GetPersoneelsGegevens(0, false);
            this.clsPMDocMakerCreate.GetAfzenderFunctieGegevens();

            if (this.clsMail.CheckOutlookEmailAccountSender(this.clsPMDocMakerCreate.doc_sAfzenderEMail) == false)
            {
                return;
            }

            if (this.clsPMDocMakerCreate.CheckEmailToExists(this.PMdtSelectedBatch) == false)
            {
                return;
            }

            var sOutlooksjabloonbestand = this.clsPMDocMakerCreate.GetOutlookTemplateFile();
            if (sOutlooksjabloonbestand == "") { return; }

            // ".pdfmail" takes the non-".pdf" branch of OmzettenNaarType, which attaches each PDF
            // to a mail built from the template.
            this.OmzettenNaarType(".pdfmail", sOutlooksjabloonbestand);
        }

        private void cmdRegistreren_Click(object sender, RoutedEventArgs e)
        {
            this.RegistreerDocumentenInBatch();
        }

        private void cmdVerzenden_Click(object sender, RoutedEventArgs e)
        {
            this.VerzendDocumenten();
        }

        private void cmdAfdrukken_Click(object sender, RoutedEventArgs e)
        {
            this.PrintSelectie();
        }

        /// <summary>
        /// Marks the selected batch as handled by writing the current time to Afgehandelddatum. It
        /// refuses to do so while unregistered documents hold reserved post numbers, because those
        /// numbers would stay unused in the database.
        /// </summary>
        private void cmdBatchAfhandelen_Click(object sender, RoutedEventArgs e)
        {
            if (this.CheckOpOngeregistreerdeReservedPoststuknummers())
            {
                this.PMmisc.msgBoxInfo("In deze batch zijn gereserveerde poststuknummers opgenomen in ongeregistreerde documenten. Indien u deze batch als afgehandeld zou bestempelen blijven de gereserveerde poststuknummers ongebruikt achter in de database: dit is onwenselijk. Gelieve daarom éérst deze bestanden óf individueel te verwijderen, óf eerst te registreren. Pas daarna kunt u de batch alsnog afhandelen.", MessageBoxButton.OK, this);
                return;
            }

            var iBatchID = Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "ID"));
            var scol = new Hashtable();
            var swcol = new Hashtable();
            scol.Add("Afgehandelddatum", DateTime.Now);
            swcol.Add("ID", iBatchID);
            this.PMdb.UpdateRecords("tblDocMakerBatchBeheer", scol, swcol);

            // Switching to the handled view lists the batch that was just closed. The
            // SelectionChanged handler is detached while the list is refilled, so the first-item
            // selection that VulBatchesList makes does not load a grid.
            this.optAfgehandeld.IsChecked = true;
            this.cmbBatches.SelectionChanged -= this.cmbBatches_SelectionChanged;
            this.VulBatchesList(null, null);
            this.cmbBatches.SelectedIndex = -1;
            this.cmbBatches.SelectionChanged += this.cmbBatches_SelectionChanged;

            // Reselects the closed batch by ID in the refilled list. This fires the reattached
            // handler, so VulDataGrid runs once for that batch.
            for (var t = 0; t <= this.cmbBatches.Items.Count - 1; t++)
            {
                var cbi = this.cmbBatches.Items[t].GetType();
                if (Convert.ToInt32(((DataRowView)this.cmbBatches.Items[t])["ID"]) == iBatchID)
                {
                    this.cmbBatches.SelectedIndex = t;
                    break;
                }
            }
        }
        
        private void cmdBatchVerwijderen_Click(object sender, RoutedEventArgs e)
        {
            this.VerwijderBatch();
        }

        /// <summary>
        /// Closes the popup and, if a printer is selected, stores its name and prints. An empty
        /// type string sends PrintDocumenten down the any-file path that uses that printer.
        /// </summary>
        private void cmdBevestigenPrinterkeuze_Click(object sender, RoutedEventArgs e)
        {
            this.PopupPrinters.IsOpen = false;

            if ((ComboBoxItem) this.cmbPrinterlijst.SelectedItem != null)
            {
                var cbi = (ComboBoxItem) this.cmbPrinterlijst.SelectedItem;
                this.priv_sPrinterName = cbi.Content.ToString();
                this.PrintDocumenten("");
            }
        }

        private void cmdAnnuleren_Click(object sender, RoutedEventArgs e)
        {
            this.PopupPrinters.IsOpen = false;
        }

        /// <summary>
        /// Fills the printer combo with the installed printers and preselects the default one.
        /// </summary>
        private void listAllPrinters()
        {
            foreach (var sPrinter in PrinterSettings.InstalledPrinters)
            {
                var ci = new ComboBoxItem { Content = sPrinter.ToString() };
                this.cmbPrinterlijst.Items.Add(ci);
            }

            // Default printer ophalen
            var StandaardPrinter = this.clsDocPrintAnyFile.GetDefaultPrinterName();
            // The index counts up until the default printer's name matches. With printers A, B and
            // C and default B, the loop stops at 1. If no name matches, the loop ends on the last
            // printer; with no printers, the index stays at -1 and nothing is selected.
            var iSelectIndex = -1;

            foreach (ComboBoxItem cbi in this.cmbPrinterlijst.Items)
            {
                iSelectIndex = iSelectIndex + 1;
                if (cbi.Content.ToString() == StandaardPrinter)
                { break; }
            }

            this.cmbPrinterlijst.SelectedIndex = iSelectIndex;
        }

        /// <summary>
        /// Reads the selected batch row from cmbBatches; the row is fetched again for each field.
        /// It fills the subject, reference, type, year code and e-mail flag that the other actions
        /// use, sets the type icon and builds the summary in txtSelectie. iBatchID is used only in
        /// that text.
        /// </summary>
        private void GetBatchMetadata(int iBatchID)
        {
            this.priv_sOnderwerp = Convert.ToString(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Onderwerp"));
            this.priv_sReferentie = Convert.ToString(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Referentie"));
            var sPersoneelsID = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "PersoneelsId");
            var sSBatchDatum = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "SBatchdatum");
            var sSBatchTime = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "SBatchtime");
            var sMailBron = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Mailbron");
            var sMailBronID = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "MailbronID");
            this.priv_sDocType = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Type").ToString();
            this.priv_sDocJaarcode = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Jaarcode").ToString();

            // Only the exact type "Email" counts as an e-mail batch; every other type is treated
            // as printable.
            if (this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Type").ToString() == "Email")
            {
                this.priv_IsEmailBatch = true;
            }
            else
            {
                this.priv_IsEmailBatch = false;
            }

            string sVanaf;
            // An empty string means the batch is not handled. Otherwise the date is shown as day
            // without a leading zero, two-digit month and four-digit year.
            var sAfgehandeldDatum = this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "Afgehandelddatum", "");
            if (sAfgehandeldDatum != "")
            {
                sAfgehandeldDatum = "Afgehandeld d.d. " + Convert.ToDateTime(sAfgehandeldDatum).ToString("d-MM-yyyy");
            }
            else
            {
                sAfgehandeldDatum = "Niet afgehandeld";
            }

            try
            {
                // "Worddocument" and "Pdf" get their own icons; any other type gets the mail icon.
                // A failure to load the image is ignored, so the icon may stay blank.
                if (this.priv_sDocType == "Worddocument")
                {
                    this.imgType.Source = new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Word48.png"));
                }
                else if (this.priv_sDocType == "Pdf")
                {
                    this.imgType.Source = new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Pdf48.png"));
                }
                else
                {
                    this.imgType.Source = new BitmapImage(new Uri("pack://application:,,,/BRANODEX.Images;component/Dark/Outlook48.png"));
                }
            }
            catch (Exception)
            {
            }

            // For "Mailcodes" the source ID is resolved to its MailcodeID in tblMailcodes.
            // "Verjaardagen" is shown as is, and any other source shows its name with MailbronID
            // as the linked work code.
            if (sMailBron == "Mailcodes")
            {
                sVanaf = "Bron:" + Environment.NewLine + "Mailcode " + this.PMdb.GetValue("MailcodeID", "tblMailcodes", "ID=" + Convert.ToString(sMailBronID));
            }
            else if (sMailBron == "Verjaardagen")
            {
                sVanaf = "Bron:" + Environment.NewLine + "Verjaardagen";
            }
            else
            {
                sVanaf = "Bron:" + Environment.NewLine + sMailBron + Environment.NewLine + Environment.NewLine + "Gekoppelde werkcode:" + Environment.NewLine + sMailBronID;
            }

            this.txtSelectie.Text = 
                "Batch-ID: " + iBatchID + Environment.NewLine + Environment.NewLine + 
                "Batchdatum:" + Environment.NewLine + sSBatchDatum + " - " + sSBatchTime + " u" + Environment.NewLine + Environment.NewLine + 
                "Onderwerp: " + Environment.NewLine + this.priv_sOnderwerp + Environment.NewLine + Environment.NewLine + 
                "Door:" + Environment.NewLine + sPersoneelsID + Environment.NewLine + Environment.NewLine + 
                "Type document:" + Environment.NewLine + this.priv_sDocType + Environment.NewLine + Environment.NewLine + 
                "Referentie: " + this.priv_sReferentie + Environment.NewLine + Environment.NewLine + 
                sVanaf + Environment.NewLine + Environment.NewLine + 
                "Batch status: " + Environment.NewLine + sAfgehandeldDatum;
        }
        
        /// <summary>
        /// Fills the registrant combo, preselects a registrant and then fills the batch list once.
        /// </summary>
        private void VulPersoneelList()
        {
            // The first SELECT adds a pseudo-registrant with ID 0 meaning all registrants. UNION
            // collapses the copies it produces for each batch row into one. The leading space in '
            // Alle' sorts it before the personnel codes. The second SELECT lists only people who
            // have at least one batch.
            var sSql = @"SELECT 0 AS RegistrantID
	                                 ,' Alle' AS PersoneelsId
	                                 ,'Alle registranten' AS NaamPersoneel
                                FROM tblDocMakerBatchBeheer
                                UNION
                                SELECT RegistrantID
	                                  ,PersoneelsId
	                                  ,NaamPersoneel
                                FROM tblDocMakerBatchBeheer
                                INNER JOIN tblPersoneelEigen ON tblDocMakerBatchBeheer.RegistrantID = tblPersoneelEigen.PersoonID
                                GROUP BY RegistrantID, PersoneelsId, NaamPersoneel
                                ORDER BY PersoneelsId";

            var dtList = new DataTable();
            this.PMdb.GetData(sSql, dtList);

            // The handler is detached so the selection made below does not trigger VulBatchesList.
            // That method is called once, explicitly, after the handler is reattached.
            this.cmbPersoneel.SelectionChanged -= this.cmbPersoneel_SelectionChanged;
            if (this.pub_iRegistrantID == 0)
            {
                this.PMdb.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID =" + ConfigService.Current.Credentials.PersoonId.ToString());
            }
            else
            {
                this.PMdb.GetValue("PersoneelsId", "tblPersoneelEigen", "PersoonID =" + this.pub_iRegistrantID.ToString());
            }

            this.cmbPersoneel.DataContext = dtList;

            // The registrant to preselect is the one passed in, or the logged-in person when 0 was
            // passed.
            var iRegistrant = 0;
            if (this.pub_iRegistrantID == 0)
            {
                iRegistrant = ConfigService.Current.Credentials.PersoonId;
            }
            else
            {
                iRegistrant = this.pub_iRegistrantID;
            }

            for (var t = 0; t <= this.cmbPersoneel.Items.Count - 1; t++)
            {
                var cbi = this.cmbPersoneel.Items[t].GetType();
                if (Convert.ToInt32(((DataRowView)this.cmbPersoneel.Items[t])["RegistrantID"]) == iRegistrant)
                {
                    this.cmbPersoneel.SelectedIndex = t;
                    break;
                }
            }

            // When the wanted person has no batches they are not in the list, so the first entry,
            // "Alle", is selected instead.
            if (this.cmbPersoneel.SelectedValue == null)
            {
                this.cmbPersoneel.SelectedIndex = 0;
            }

            this.cmbPersoneel.SelectionChanged += this.cmbPersoneel_SelectionChanged;
            this.VulBatchesList(null, null);
        }

        /// <summary>
        /// Lists the batches of the selected registrant, filtered by the handled option. It returns
        /// early when the registrant combo has no selection.
        /// </summary>
        private void VulBatchesList(object sender, RoutedEventArgs e)
        {
            if (string.IsNullOrEmpty(Convert.ToString(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbPersoneel), "RegistrantID"))))
            {
                return;
            }

            var iRegistrant = Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbPersoneel), "RegistrantID"));

            // The inner join with tblDocMakerBatchDocs drops batches that have no documents. It
            // also yields one row per document, which the GROUP BY below collapses into one row
            // per batch. The converted columns give the date as dd-mm-yyyy and the time as hh:mm
            // for display.
            var sSql = 
                @"SELECT tblDocMakerBatchBeheer.ID
                                ,RegistrantID, PersoneelsId
                                ,Onderwerp, Referentie
                                ,Batchdatum, CONVERT(char(10), Batchdatum, 105) AS SBatchdatum
                                ,CONVERT(char(5), Batchdatum, 108) AS SBatchtime
                                ,Afgehandelddatum
                                ,Type
                                ,Jaarcode
                                ,Mailbron, MailbronID
                                FROM tblDocMakerBatchBeheer
                                INNER JOIN tblDocMakerBatchDocs ON tblDocMakerBatchBeheer.ID = tblDocMakerBatchDocs.BatchID
							    INNER JOIN tblPersoneelEigen ON tblDocMakerBatchBeheer.RegistrantID = tblPersoneelEigen.PersoonID";
            // Open batches have no Afgehandelddatum. The "handle batch" button is enabled only in
            // that view, since a handled batch cannot be handled again.
            if (this.optNietAfgehandeld.IsChecked.GetValueOrDefault())
            {
                sSql += " WHERE Afgehandelddatum Is Null";
                this.cmdBatchAfhandelen.IsEnabled = true;
            }
            else
            {
                sSql += " WHERE Afgehandelddatum Is Not Null";
                this.cmdBatchAfhandelen.IsEnabled = false;
            }

            // Registrant 0 is the "Alle" entry, so no registrant filter is added.
            if (iRegistrant != 0)
            {
                sSql += " AND RegistrantID=" + iRegistrant;
            }

            sSql += @" GROUP BY tblDocMakerBatchBeheer.ID
                                ,RegistrantID, PersoneelsId
                                ,Onderwerp, Referentie
                                ,Batchdatum, CONVERT(char(10), Batchdatum, 105)
                                ,CONVERT(char(5), Batchdatum, 108)
                                ,Afgehandelddatum
                                ,Type
                                ,Jaarcode
                                ,Mailbron, MailbronID";
            sSql += " ORDER BY Batchdatum DESC";
            var dtList = new DataTable();
            this.PMdb.GetData(sSql, dtList);

            this.cmbBatches.DataContext = dtList;
            // A passed batch ID is matched against the ID column of each listed batch; without
            // one, the newest batch, first under ORDER BY Batchdatum DESC, is selected.
            if (this.pub_iBatchID == 0)      // Als niets is doorgegeven, dan record als eerst geselecteerd tonen
            {
                this.cmbBatches.SelectedIndex = 0;
            }
            else                                  // anders matchen op de doorgegeven batchID
            {
                for (var t = 0; t <= this.cmbBatches.Items.Count - 1; t++)
                {
                    var cbi = this.cmbBatches.Items[t].GetType();
                    if (Convert.ToInt32(((DataRowView)this.cmbBatches.Items[t])["ID"]) == this.pub_iBatchID)
                    {
                        this.cmbBatches.SelectedIndex = t;
                        break;
                    }
                }
            }

            // With no batches there is nothing to delete, so the delete button is disabled and the
            // ownership check is skipped.
            if (dtList.Rows.Count == 0) // als geen records worden gevonden, dan niets tonen
            {
                this.cmdBatchVerwijderen.IsEnabled = false;
                return;
            }

            // Deleting a batch is allowed when the registrant chosen in the combo is the logged-in
            // person.
            if (iRegistrant == ConfigService.Current.Credentials.PersoonId)   // de batch mag verwijderd worden, alleen als hij aangemaakt is door degene die inlogt, maar alleen als hij nog niet verzonden is
            {
                this.cmdBatchVerwijderen.IsEnabled = true;
            }
            else
            {
                this.cmdBatchVerwijderen.IsEnabled = false;
            }
        }

        /// <summary>
        /// Loads the documents of the selected batch into PMdtSelectedBatch and binds them to the
        /// grid. The old binding and table are cleared first, so a failed load leaves an empty grid
        /// rather than stale rows. Exceptions are swallowed.
        /// </summary>
        private void VulDataGrid()
        {
            // Even reseten
            this.dgBatches.DataContext = null;
            this.PMdtSelectedBatch = null;

            try
            {
                // With no batch selected, the summary shows "-" and the table stays null.
                if (string.IsNullOrEmpty(Convert.ToString(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "ID"))))
                {
                    this.txtSelectie.Text = "-";
                    return;
                }

                var iBatchID = Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "ID"));

                // Metadata is read before the rows because CountSelectedRecords, called below,
                // relies on the e-mail flag and document type that GetBatchMetadata sets.
                this.GetBatchMetadata(iBatchID);

                // Every row starts unchecked and marked as present; CheckFilesExists corrects the
                // second flag. A tblDocs row matching path and name case-insensitively counts as a
                // registration. Registratietype is DRregistratie with a DigiRecord ID,
                // Fileregistratie with only a Doc_id, and NietGeregistreerd otherwise. Rows
                // without a tblNAW relation are dropped by the inner join, while the left joins
                // keep rows without a contact person or registration.
                var sSql =
                    @"SELECT 'False' AS AanvinkenJN, 'True' AS BestandBestaatJN
                                  ,tblDocMakerBatchDocs.ID
                                  ,[RegistrantID], PersoneelsId
                                  ,[Onderwerp]
                                  ,[Batchdatum]
                                  ,[Afgehandelddatum]
                                  ,[Type]
                                  ,[Referentie]
	                              ,[BatchID]
	                              ,tblDocs.[Doc_id], CASE WHEN Doc_id Is Null THEN 'False' ELSE 'True' END AS GeregistreerdJN
                                  ,tblDocs.DigiRecordDocumentID
                                  ,CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DRregistratie' ELSE (CASE WHEN Doc_id Is Not Null THEN 'Fileregistratie' ELSE 'NietGeregistreerd' END) END AS Registratietype
                                  ,tblDocs.DatumImport AS Registratiedatum
                                  ,tblDocMakerBatchDocs.[RelatieID], Zoekcode, BedrijfsNaam
                                  ,[CPID], VolledigeNaam
                                  ,[Documentdatum]
                                  ,[Verzenddatum]
                                  ,[Bestandsnaam]
                                  ,[Bestandspad]
                                  ,[Trefwoorden]
                                  ,[Toelichting]
                                  ,tblDocMakerBatchDocs.[Jaarcode]
                                  ,tblDocMakerBatchDocs.[ReservedPoststuknummer]
                                  ,tblNAW.[E-Mail] AS EmailRelatie 
                              FROM [tblDocMakerBatchBeheer]
                              INNER JOIN tblDocMakerBatchDocs ON tblDocMakerBatchBeheer.ID = tblDocMakerBatchDocs.BatchID
							  INNER JOIN tblPersoneelEigen ON tblDocMakerBatchBeheer.RegistrantID = tblPersoneelEigen.PersoonID
							  INNER JOIN tblNAW ON tblDocMakerBatchDocs.RelatieID = tblNAW.RelatieID
							  LEFT JOIN tblPersonen ON tblDocMakerBatchDocs.CPID = tblPersonen.ID
							  LEFT JOIN tblDocs ON tblDocMakerBatchDocs.Bestandspad COLLATE Latin1_General_CI_AS = tblDocs.Pad COLLATE Latin1_General_CI_AS AND tblDocMakerBatchDocs.Bestandsnaam COLLATE Latin1_General_CI_AS = tblDocs.Naam COLLATE Latin1_General_CI_AS
                              WHERE BatchID=" + iBatchID + @"
                              ORDER BY Batchdatum DESC";

                this.PMdtSelectedBatch = new DataTable();

                this.PMdb.GetData(sSql, this.PMdtSelectedBatch);
                // File checks run before sorting and binding, so the grid shows the corrected
                // BestandBestaatJN flags from the start.
                this.CheckFilesExists(this.PMdtSelectedBatch);

                this.PMdtSelectedBatch.DefaultView.Sort = "Zoekcode, VolledigeNaam";
                this.dgBatches.DataContext = this.PMdtSelectedBatch.DefaultView;

                // Each row is scrolled into view in turn until the one with the passed document ID
                // is found and selected.
                if (this.pub_iBatchDocumentID != 0)
                {
                    for (var t = 0; t < this.dgBatches.Items.Count; t++)
                    {
                        this.dgBatches.ScrollIntoView(this.dgBatches.Items[t]);
                        var cbi = this.dgBatches.Items[t].GetType();
                        if (Convert.ToInt32(((DataRowView)this.dgBatches.Items[t])["ID"]) == this.pub_iBatchDocumentID)
                        {
                            this.dgBatches.SelectedIndex = t;
                            break;
                        }
                    }
                }

                this.CountSelectedRecords();
                // Subscribed after loading and counting, so filling the table does not enable the
                // save buttons. Each load creates a new table, so the handler is attached once per
                // table.
                this.PMdtSelectedBatch.RowChanged += this.Row_Changed;
            }
            catch
            {
            }
        }

        /// <summary>
        /// Sets BestandBestaatJN to false for each row whose file is missing on disk. Relative
        /// paths are expanded against the dossier root first.
        /// </summary>
        private void CheckFilesExists(DataTable dt)
        {
            foreach (DataRow dr in dt.Rows)
            {
                var sFullFilePath = dr["Bestandspad"] + "\\" + dr["Bestandsnaam"];
                if (sFullFilePath.Contains(this.SDigDos) == false)
                {
                    sFullFilePath = this.PMmisc.SCreateFullFilePath(dr["Bestandspad"].ToString(), dr["Bestandsnaam"].ToString());
                }

                if (System.IO.File.Exists(sFullFilePath) == false)
                {
                    dr["BestandBestaatJN"] = false;
                }
            }
            // The only caller passes PMdtSelectedBatch itself. Accepting the changes keeps the
            // corrected flags out of the change set that WijzigingOpslaanInDB reads.
            this.PMdtSelectedBatch.AcceptChanges();
        }

        /// <summary>
        /// Opens the dossier viewer without blocking, headed with the relation's company name and
        /// pointed at the given Zoekcode and file.
        /// </summary>
        private void ShowLocatieInDossier(int iRelatieID, string sZoekcode, string sBestandspad)
        {
            var dlg = new frmDossierview();
            var sBedrijfsnaam = Convert.ToString(this.PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" + iRelatieID.ToString()));

            dlg.pub_sDialogHeader = "Dossier van " + sBedrijfsnaam;
            dlg.pub_sDoorgegevenZoekcode = sZoekcode;
            dlg.pub_sDoorgegevenBestandspad = sBestandspad;
            dlg.Show();
        }

        /// <summary>
        /// Moves the clicked row's file to another folder chosen by the user and stores the new
        /// path. On cancel, on an unchanged folder or on a failed move it returns with the cursor
        /// reset. If the database update fails after the move, the file is moved back, so disk and
        /// table stay in step.
        /// </summary>
        private void WijzigLocatieInDossier(object sender, MouseButtonEventArgs e)
        {
            var drw = GetDataRowView(sender, e);
            if (drw == null)
            {
                return;
            }

            this.Cursor = Cursors.Wait;
            Mouse.OverrideCursor = this.Cursor;

            if (drw.Row["Bestandspad"] != null)
            {
                var sHuidigeLocatie = drw.Row["Bestandspad"].ToString();
                // A relative stored path is expanded so the folder dialog opens at the real
                // current location.
                if (sHuidigeLocatie.Contains(this.SDigDos) == false)
                {
                    sHuidigeLocatie = this.PMmisc.SCreateFullDirectoryPath(drw["Bestandspad"].ToString());
                }

                var sNieuweLocatie = this.clsDocmanagement.GetDialog_DossierBestandsLocatie(sHuidigeLocatie, "Selecteer een (andere) dossierlocatie");
                if (string.IsNullOrEmpty(sNieuweLocatie))
                {
                    this.Cursor = Cursors.Arrow;
                    Mouse.OverrideCursor = null;
                    return;
                }

                // Paths are compared case-insensitively, so a choice that differs only in letter
                // case counts as the same folder and nothing is moved.
                if (sHuidigeLocatie.ToLower() == sNieuweLocatie.ToLower())
                {
                    this.Cursor = Cursors.Arrow;
                    Mouse.OverrideCursor = null;
                    return;
                }

                // The new folder must lie inside the relation's dossier. For a Zoekcode of
                // "ABC01", any chosen path containing "abc01", in any letter case, is accepted.
                // Otherwise the user is told and the dialog is shown again through the click
                // handler.
                var sCompleteZoekcode = drw.Row["Zoekcode"].ToString().ToLower();
                if (sNieuweLocatie.ToLower().Contains(sCompleteZoekcode) == false)
                {
                    this.PMmisc.msgBoxError("U dient een locatie binnen het bestaande relatiedossier te kiezen. Probeer het opnieuw.", "", this);
                    this.imgWijzigLocatie_MouseLeftButtonDown(sender, e);
                }
                else
                {
                    var blVerplaatsis = this.VerplaatsDocument(sHuidigeLocatie + "\\" + drw.Row["Bestandsnaam"] , sNieuweLocatie + "\\" + drw.Row["Bestandsnaam"]);
                    if (blVerplaatsis == false)
                    {
                        this.Cursor = Cursors.Arrow;
                        Mouse.OverrideCursor = null;
                        return;
                    }

                    // zet het geheel even stil, anders wordt de update niet weggeschreven in DB!
                    Thread.Sleep(400);

                    // The update is written only if the file is found at its new place after the
                    // pause.
                    if (System.IO.File.Exists(sNieuweLocatie + "\\" + drw.Row["Bestandsnaam"]))
                    {
                        // The stored path is made relative to the dossier root, matching the form
                        // the other rows use.
                        var sNewLocatieSign = this.PMmisc.SStripFilePath(sNieuweLocatie);
                        var sSql = "UPDATE tblDocMakerBatchDocs SET Bestandspad = '" + sNewLocatieSign.Replace("'", "''") + "' WHERE ID = " + Convert.ToInt32(drw.Row["ID"]);
                        this.PMdb.ExecSQL(sSql);
                        if (this.PMdb.ErrorCount > 0)
                        {
                            this.VerplaatsDocument(sNieuweLocatie + "\\" + drw.Row["Bestandsnaam"], sHuidigeLocatie + "\\" + drw.Row["Bestandsnaam"]);
                            this.Cursor = Cursors.Arrow;
                            Mouse.OverrideCursor = null;
                            this.PMmisc.msgBoxError("De verplaatsing kon niet in de database worden opgeslagen. Uw wijziging is niet doorgevoerd." + Environment.NewLine + Environment.NewLine + "Melding van SQL Server: " + this.PMdb.GetErrorText(1), "", this);
                        }
                        else
                        {
                            // The in-memory row is updated and accepted, so the change is not seen
                            // as an unsaved edit.
                            drw.Row["Bestandspad"] = sNewLocatieSign;
                            this.PMdtSelectedBatch.AcceptChanges();

                            this.Cursor = Cursors.Arrow;
                            Mouse.OverrideCursor = null;
                            this.PMmisc.msgBoxInfo("Locatie is gewijzigd!", MessageBoxButton.OK, this);
                        }
                    }
                }
            }

            this.Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Calls Directory.Move with the two full paths. Any exception is shown with its Windows
        /// message and reported as false, which makes callers stop or leave the state as it was.
        /// </summary>
        private bool VerplaatsDocument(string sSourceDirName, string sDestDirName)
        {
            try
            {
                Directory.Move(sSourceDirName, sDestDirName);
                return true;
            }
            catch (Exception ex)
            {
                this.PMmisc.msgBoxError("Het bestand kan niet verplaatst worden. De wijziging is niet doorgevoerd.", "Melding van Windows: " + ex.Message, this);
                return false;
            }
        }

        /// <summary>
        /// Deletes the clicked document's file and then its database traces. The check compares the
        /// registrant selected in the combo, not the row's registrant, with the logged-in person.
        /// The reserved post number is read before anything is removed.
        /// </summary>
        private void VerwijderDocument(object sender, MouseButtonEventArgs e)
        {
            if (Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbPersoneel), "RegistrantID")) != ConfigService.Current.Credentials.PersoonId)
            {
                this.PMmisc.msgBoxInfo("U mag alleen documenten verwijderen die u zelf hebt gegenereerd!", MessageBoxButton.OK, this);
                return;
            }

            if (this.PMmisc.msgBoxInfo("Weet u zeker dat u dit document wilt verwijderen?", MessageBoxButton.YesNo, this) == MessageBoxResult.No)
            {
                return;
            }

            var drw = GetDataRowView(sender, e);
            if (drw == null)
            {
                return;
            }

            var sReservedPoststuknummer = "";
            if (!string.IsNullOrEmpty(drw.Row["ReservedPoststuknummer"].ToString()))
            {
                sReservedPoststuknummer = drw.Row["ReservedPoststuknummer"].ToString();
            }

            var sFullFilePath = drw.Row["Bestandspad"] + "\\" + drw.Row["Bestandsnaam"];
            // A relative stored path is expanded against the dossier root before the file is
            // tested and deleted.
            if (sFullFilePath.Contains(this.SDigDos) == false)
            {
                sFullFilePath = this.PMmisc.SCreateFullFilePath(drw["Bestandspad"].ToString(), drw.Row["Bestandsnaam"].ToString());
            }

            try
            {
                if (System.IO.File.Exists(sFullFilePath))
                {
                    System.IO.File.Delete(sFullFilePath);
                    Thread.Sleep(400);
                }

                // Database rows are removed only when the file is gone after the delete and the
                // pause. If the file still exists, the method ends without a message.
                if (System.IO.File.Exists(sFullFilePath) == false)
                {
                    // The registration is removed first. Then the batch row is deleted and, when
                    // present, the reserved outgoing post number is freed. ErrorCount is checked
                    // once after all of these statements.
                    if (!string.IsNullOrEmpty(drw.Row["Doc_id"].ToString()))
                    {
                        this.clsDocmanagement.VerwijderEnkelvoudigeRegistratieInDatabase(Convert.ToInt32(drw.Row["Doc_id"]), this.PMdb);
                    }

                    var sSql = "DELETE FROM tblDocMakerBatchDocs WHERE ID = " + Convert.ToInt32(drw.Row["ID"]);
                    this.PMdb.ExecSQL(sSql);

                    if (!string.IsNullOrEmpty(sReservedPoststuknummer))
                    {
                        sSql = "DELETE FROM tblPostUitgaand WHERE Postnummer = " + Convert.ToInt32(sReservedPoststuknummer);
                        this.PMdb.ExecSQL(sSql);
                    }

                    if (this.PMdb.ErrorCount > 0)
                    {
                        this.PMmisc.msgBoxError("De verwijdering kon niet in de database worden opgeslagen. Het bestand is wel verwijderd." + Environment.NewLine + Environment.NewLine + "Melding van SQL Server: " + this.PMdb.GetErrorText(1), "", this);
                    }
                    else
                    {
                        // The grid row is removed only when the database deletes succeeded. The
                        // counts are then refreshed, since the view has one row fewer.
                        drw.Delete();
                        this.PMdtSelectedBatch.AcceptChanges();
                        this.CountSelectedRecords();

                        this.PMmisc.msgBoxInfo("Document in batch-registratie is verwijderd!", MessageBoxButton.OK, this);
                    }
                }
            }
            catch (Exception ex)
            {
                this.PMmisc.msgBoxError("Het bestand kon niet verwijderd worden. Mogelijk is het in gebruik." + Environment.NewLine + Environment.NewLine + ".NET melding: " + ex.Message, "", this);
            }
        }

        /// <summary>
        /// Deletes the selected batch's records but not its files or their registrations. Child
        /// rows in tblDocMakerBatchDocs are deleted before the batch row itself. The batch list is
        /// refilled afterwards.
        /// </summary>
        private void VerwijderBatch()
        {
            if (this.CheckOpOngeregistreerdeReservedPoststuknummers())
            {
                this.PMmisc.msgBoxInfo("In deze batch zijn gereserveerde poststuknummers opgenomen in ongeregistreerde documenten. U gelieve deze bestanden óf individueel te verwijderen, óf eerst te registreren. Pas daarna kunt u de batch alsnog verwijderen.", MessageBoxButton.OK, this);
                return;
            }

            if (this.PMmisc.msgBoxInfo("Bij het verwijderen van de batch worden de documenten en hun evt. registraties NIET verwijderd. Weet u zeker dat u deze batch wilt verwijderen?", MessageBoxButton.YesNo, this) == MessageBoxResult.No)
            {
                return;
            }

            var iBatchID = Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "ID"));
            var sSql = "DELETE FROM tblDocMakerBatchDocs WHERE BatchID = " + iBatchID;
            this.PMdb.ExecSQL(sSql);

            sSql = "DELETE FROM tblDocMakerBatchBeheer WHERE ID = " + iBatchID;
            this.PMdb.ExecSQL(sSql);

            this.VulBatchesList(null, null);
        }

        /// <summary>
        /// Returns true at the first row that has a reserved post number and is not registered. For
        /// example, rows (number 12, registered), (no number, unregistered), (number 15,
        /// unregistered) give true at the third row. An empty table gives false.
        /// </summary>
        private bool CheckOpOngeregistreerdeReservedPoststuknummers()
        {
            foreach (DataRow dr in this.PMdtSelectedBatch.Rows)
            {
                var sReservedPoststuknummer = dr["ReservedPoststuknummer"].ToString();
                if (!string.IsNullOrEmpty(sReservedPoststuknummer))
                {
                    if (Convert.ToBoolean(dr["GeregistreerdJN"]) == false)
                    {
                        return true;
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Opens the single-document registration dialog for the clicked row, prefilled as outgoing
        /// post: the registrant is the sender, the relation and contact person are the recipients,
        /// and Documentdatum is used for both dates. If a registration is created, the batch record
        /// and the grid row are updated to show it.
        /// </summary>
        private void RegistreerDocumentIndividueelInRC(object sender, MouseButtonEventArgs e)
        {
            var drw = GetDataRowView(sender, e);
            if (drw == null) { return; }

            var sFile = drw.Row["Bestandspad"] + "\\" + drw.Row["Bestandsnaam"];
            var bEmail = false;
            if (drw.Row["Type"].ToString() == "Email")
            {
                bEmail = true;
            }

            // The year comes from the create helper's doc_sJaarCode, not from the row; an empty
            // code gives 0.
            var iJaar = 0;
            if (clsPMDocMakerCreate.doc_sJaarCode != "")
            {
                iJaar = Convert.ToInt32(clsPMDocMakerCreate.doc_sJaarCode);
            }

            var sReservedPoststuknummer = "";
            if (!string.IsNullOrEmpty(drw.Row["ReservedPoststuknummer"].ToString()))
            {
                sReservedPoststuknummer = drw.Row["ReservedPoststuknummer"].ToString();
            }

            // When DigiRecord is enabled in the user settings but not authenticated, it is
            // switched off for the duration of the dialog. It is switched back on afterwards only
            // if it was on before and the dialog left it off.
            var isDigiRecordEnabled = ConfigService.Current.UserSettings.IsDigiRecordEnabled();
            if (isDigiRecordEnabled && this.IsDigiRecordAuthenticated == false)
            {
                ConfigService.Current.UserSettings.DisableDigiRecord();
            }

            var dlg = new frmRegistratieControl()
            {
                pub_iDoorgegevenRelatieID           = Convert.ToInt32(drw.Row["RelatieID"]),
                pub_sDoorgegevenBestandspad         = sFile,
                pub_bNieuwBestandStaatAlInDossierJN = true,
                pub_iDoorgegevenCPID                = Convert.ToInt32(drw.Row["CPID"]),
                pub_sDoorgegevenOnderwerp           = drw.Row["Onderwerp"].ToString(),
                pub_sDoorgegevenReferentietekst     = drw.Row["Referentie"].ToString(),
                pub_sDoorgegevenTrefwoorden         = drw.Row["Trefwoorden"].ToString(),
                pub_sDoorgegevenToelichting         = drw.Row["Toelichting"].ToString(),
                pub_dDoorgegevenRegistratieDatum    = (DateTime?)drw.Row["Documentdatum"],
                pub_bIsPostUitJN                    = true,
                pub_sDoorgegevenReservedPoststuknummer = sReservedPoststuknummer,
                pub_dPostUitVerzendDatum            = (DateTime?)drw.Row["Documentdatum"],
                pub_iPostUitAfzenderPersoonID       = Convert.ToInt32(drw.Row["RegistrantID"]),
                pub_iPostUitOntvangerRelatieID      = Convert.ToInt32(drw.Row["RelatieID"]),
                pub_iPostUitOntvangerCPID           = Convert.ToInt32(drw.Row["CPID"]),
                pub_bIsSourceEmailJN                = bEmail,
                pub_iDoorgegevenJaar                = iJaar,
                pub_bOverride_RecordFileDeleteSource = true,
                DocumentRegistration =
                {
                    RecordFile =
                    {
                        IsRequired = true
                    }
                }
            };

            dlg.ShowDialog();

            if (isDigiRecordEnabled && ConfigService.Current.UserSettings.IsDigiRecordEnabled() == false)
            {
                ConfigService.Current.UserSettings.EnableDigiRecord();
            }

            var iNieuwIndividueelRegistratieid = dlg.pub_iNieuweDocID;
            // A new document ID greater than 0 means the dialog registered the file. It is written
            // to DocID of the batch record, and the grid row is updated in place instead of
            // reloaded.
            if (iNieuwIndividueelRegistratieid > 0)
            {
                var sSql = "UPDATE tblDocMakerBatchDocs SET DocID = '" + iNieuwIndividueelRegistratieid + "' WHERE ID = " + Convert.ToString(drw.Row["ID"]);
                this.PMdb.ExecSQL(sSql);
                drw.Row["Doc_id"] = iNieuwIndividueelRegistratieid;
                drw.Row["GeregistreerdJN"] = true;
                // The registration date shown is the document date, not a value read back from
                // tblDocs.
                drw.Row["Registratiedatum"] = (DateTime)drw.Row["Documentdatum"];

                Guid? digiRecordDocumentID = null;
                try
                {
                    // The new registration is looked up again to learn whether it went to
                    // DigiRecord. A failed lookup leaves the ID null, and the row is shown as a
                    // file registration.
                    digiRecordDocumentID = (Guid?)this.PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" + iNieuwIndividueelRegistratieid);
                }
                catch (Exception)
                {
                }

                if (digiRecordDocumentID != null)
                {
                    drw.Row["DigiRecordDocumentID"] = digiRecordDocumentID;
                    drw.Row["Registratietype"] = "DRregistratie";
                }
                else
                {
                    drw.Row["Registratietype"] = "Fileregistratie";
                }

                this.PMdtSelectedBatch.AcceptChanges();
            }
        }

        /// <summary>
        /// Registers the checked, unregistered documents of the batch in one dialog, with the
        /// batch's subject, reference and year code and with metadata input blocked. Registered
        /// rows and rows whose file is missing are unchecked first.
        /// </summary>
        private void RegistreerDocumentenInBatch()
        {
            foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
            {
                // NIeuw toegevoegd: records direct uitsluiten als geregistreerd én geselecteerd zijn. Dan hoeven die ook niet in de vorige versie weer geupdatet te worden.
                // En nieuw toegevoegd: records uitsluiten als het bestand niet meer bestaat
                if (Convert.ToBoolean(ddrv.Row["GeregistreerdJN"]) || Convert.ToBoolean(ddrv.Row["BestandBestaatJN"]) == false)
                {
                    ddrv.Row["AanvinkenJN"] = false;
                }
            }
            this.PMdtSelectedBatch.AcceptChanges();

            // The GeregistreerdJN filter repeats the uncheck step as a guard against registering a
            // document twice.
            var staSelectedDocs = this.PMdtSelectedBatch.Select("AanvinkenJN=True AND GeregistreerdJN=False"); // ook deselectie op geregistreerd om dubbelregistraties te voorkomen.
            // This check must come first, because CopyToDataTable throws on an empty set of rows.
            if (staSelectedDocs.Length == 0)
            {
                return;
            }

            var dtSelected = staSelectedDocs.CopyToDataTable();
            var dlg = new frmMultiDocRegistratieControl()
            {
                pub_dtDocs = dtSelected,
                pub_bBlokkeerMetaInvoerJN = true,
                pub_sOnderwerp = this.priv_sOnderwerp,
                pub_sReferentie = this.priv_sReferentie,
                pub_sJaarcode = this.priv_sDocJaarcode
            };

            dlg.ShowDialog();

            // Records opnieuw ophalen
            if (dlg.pub_bSuccesvolJN)
            {
                this.Cursor = Cursors.Wait;
                Mouse.OverrideCursor = this.Cursor;

                this.VulDataGrid();

                this.Cursor = Cursors.Arrow;
                Mouse.OverrideCursor = null;
            }
        }

        /// <summary>
        /// Opens the registration dialog for the clicked row's existing Doc_id and then refreshes
        /// Registratietype from tblDocs. DigiRecord is queried directly here instead of through the
        /// cached property and is toggled off and on around the dialog in the same way as for a new
        /// registration.
        /// </summary>
        private void ToonRegistratieInRC(object sender, MouseButtonEventArgs eventArgs)
        {
            var drw = GetDataRowView(sender, eventArgs);
            if (drw?.Row["Doc_id"] == null)
            {
                return;
            }

            var iDoc_id = Convert.ToInt32(drw.Row["Doc_id"]);
            var digiRecordDocumentID = drw.Row["DigiRecordDocumentID"] as Guid?;

            var blDigi = DigiRecordAccess.IsRegistrationEnabled();
            if (blDigi && !DigiRecordAccess.IsAuthenticated())
            {
                ConfigService.Current.UserSettings.DisableDigiRecord();
            }

            var dlg = new frmRegistratieControl { pub_iDoorgegevenDocID = iDoc_id };
            dlg.ShowDialog();

            if (blDigi && DigiRecordAccess.IsRegistrationEnabled() == false)
            {
                ConfigService.Current.UserSettings.EnableDigiRecord();
            }

            // The dialog may have moved the registration to or from DigiRecord, so the ID is read
            // again to set the type.
            digiRecordDocumentID = (Guid?)this.PMdb.GetValue("DigiRecordDocumentID", "tblDocs", "Doc_Id=" + Convert.ToInt32(drw.Row["Doc_id"]));
            if (digiRecordDocumentID != null)
            {
                drw.Row["Registratietype"] = "DRregistratie";
            }
            else
            {
                drw.Row["Registratietype"] = "Fileregistratie";
            }

            this.PMdtSelectedBatch.AcceptChanges();
        }

        /// <summary>
        /// Writes edited Documentdatum, Trefwoorden and Toelichting values to tblDocMakerBatchDocs.
        /// GetChanges gives the rows changed since the last AcceptChanges. For a modified row,
        /// every column is compared with its original value; each differing tracked column causes
        /// an update of all three fields, so a row with two changed fields is written twice with
        /// the same values.
        /// </summary>
        private void WijzigingOpslaanInDB()
        {
            try
            {
                var dtChanges = this.PMdtSelectedBatch.GetChanges();
                if (dtChanges != null)
                {
                    foreach (DataRow dr in dtChanges.Rows)
                    {
                        if (dr.RowState == DataRowState.Modified)
                        {
                            foreach (DataColumn dc in dtChanges.Columns)
                            {
                                if (dr[dc, DataRowVersion.Original].Equals(dr[dc, DataRowVersion.Current]) == false)
                                {
                                    if (dc.ColumnName == "Documentdatum"
                                        || dc.ColumnName == "Toelichting"
                                        || dc.ColumnName == "Trefwoorden")
                                    {
                                        var scol = new Hashtable();
                                        var swcol = new Hashtable { { "ID", Convert.ToInt32(dr["ID"]) } };
                                        scol.Add("Documentdatum", (DateTime)dr["Documentdatum"]);
                                        scol.Add("Trefwoorden", dr["Trefwoorden"].ToString());
                                        // Toelichting is passed through LimitString with 899
                                        // before it is stored.
                                        scol.Add("Toelichting", this.clsDocmanagement.LimitString(dr["Toelichting"].ToString(), 899));
                                        this.PMdb.UpdateRecords("tblDocMakerBatchDocs", scol, swcol);

                                        // On the first database error the method returns before
                                        // AcceptChanges, so the edits stay pending and the save
                                        // and restore buttons stay enabled.
                                        if (this.PMdb.ErrorCount > 0)
                                        {
                                            this.PMmisc.msgBoxError("De wijziging kon niet in de database worden opgeslagen." + Environment.NewLine + Environment.NewLine + "Melding van SQL Server: " + this.PMdb.GetErrorText(1), "", this);
                                            return;
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // Accepting marks the saved values as the new originals, so a later restore
                    // does not undo them.
                    this.PMdtSelectedBatch.AcceptChanges();
                    this.cmdOpslaan.IsEnabled = false;
                    this.cmdHerstellen.IsEnabled = false;
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Sends the checked documents of an e-mail batch. It first refuses while reserved post
        /// numbers are unregistered, then unchecks rows whose file is missing. Cancel on the date
        /// question aborts; Yes asks the mail helper to set the registration date to the send date,
        /// and No keeps it. The grid is reloaded afterwards whatever the result.
        /// </summary>
        private void VerzendDocumenten()
        {
            if (this.CheckOpOngeregistreerdeReservedPoststuknummers())
            {
                this.PMmisc.msgBoxInfo("In deze batch zijn gereserveerde poststuknummers opgenomen in ongeregistreerde documenten. Indien u deze ongeregistreerd verzendt zult u de in de bestanden opgenomen poststuknummers niet in uw systeem kunnen terugvinden. U gelieve deze bestanden eerst te registreren. Pas daarna kunt u ze alsnog verzenden.", MessageBoxButton.OK, this);
                return;
            }

            foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
            {
                // records uitsluiten als het bestand niet meer bestaat
                if (Convert.ToBoolean(ddrv.Row["BestandBestaatJN"]) == false)
                {
                    ddrv.Row["AanvinkenJN"] = false;
                }
            }
            this.PMdtSelectedBatch.AcceptChanges();

            // de 2e optie van DocMaker, door 'vroeger opgelet staat' wordt niet verder gegaan. Dit moet eerst (echt) gewijzigd worden in DB.
            var blVroegerAanpassen = false;
            var resultAdjust = this.PMmisc.msgBoxInfo("De applicatie staat op het punt de geselecteerde emails te verzenden. Wilt u de evt. registratiedatum van de document(en) wijzigen in de verzenddatum?", MessageBoxButton.YesNoCancel, this);
            if (resultAdjust == MessageBoxResult.Cancel)
            {
                return;
            }

            if (resultAdjust == MessageBoxResult.Yes)
            {
                blVroegerAanpassen = true;
            }

            // CopyToDataTable throws on an empty array, so the send stops when no row is checked.
            var staSelectedDocs = this.PMdtSelectedBatch.Select("AanvinkenJN=True");

            if (staSelectedDocs.Length == 0)
            {
                return;
            }

            var dtSelected = staSelectedDocs.CopyToDataTable();
            var iResult = this.clsMail.SendToMails(dtSelected, this.PMdb, blVroegerAanpassen);

            // A result of 0 is reported as success; any other result gets no message here.
            if (iResult == 0)
            {
                var sStatus = "Uw mails zijn verzonden!";

                this.PMmisc.msgBoxInfo(sStatus, MessageBoxButton.OK, this);
            }

            this.VulDataGrid();
        }

        /// <summary>
        /// Prints the checked documents. Word documents are printed straight away, while other
        /// types first open the printer popup, whose confirm button continues the print.
        /// </summary>
        private void PrintSelectie()
        {
            // kijken of het om wordbestanden gaat, zo ja, de prinerpopup verbergen
            var sType = "";

            foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
            {
                // records uitsluiten als het bestand niet meer bestaat
                if (Convert.ToBoolean(ddrv.Row["BestandBestaatJN"]) == false)
                {
                    ddrv.Row["AanvinkenJN"] = false;
                }

                // Type comes from the batch table, so every row of one batch carries the same
                // value; keeping the last one is enough.
                sType = ddrv.Row["Type"].ToString(); // alle records binnen DefaultView moeten 'hetzelfde' type zijn deze logica is hier niet meer van toepassin
            }
            this.PMdtSelectedBatch.AcceptChanges();

            var datarows = this.PMdtSelectedBatch.Select("AanvinkenJN=True");
            if (datarows.Length == 0)
            {
                return;
            }

            if (sType.ToLower() == "worddocument")
            {
                this.PrintDocumenten("worddocument");
            }
            else
            {
                this.PopupPrinters.Placement = PlacementMode.Center;
                this.PopupPrinters.IsOpen = true;
                this.PopupPrinters.StaysOpen = false;
            }
        }

        /// <summary>
        /// Hands a copy of the checked rows to the Word printer for "worddocument" (compared
        /// case-insensitively) or to the any-file printer with the chosen printer name. Both
        /// helpers report success with 0, and the result is shown to the user.
        /// </summary>
        private void PrintDocumenten(string SType)
        {
            var staSelectedDocs = this.PMdtSelectedBatch.Select("AanvinkenJN=True");
            if (staSelectedDocs.Length == 0)
            {
                return;
            }

            var dtSelected = staSelectedDocs.CopyToDataTable();

            var sFeedback = "";
            if (SType.ToLower() == "worddocument")
            {
                if (this.clsPrintToWord.PrintDocuments(dtSelected) == 0)
                {
                    sFeedback = "Uw documenten zijn naar de printer gestuurd!";
                }
                else
                {
                    sFeedback = "Er is iets fout gegaan bij het afdrukken van een of meer bestanden. Blijft het probleem zich voordoen, neem dan contact op met uw systeembeheerder.";
                }
            }
            else
            {
                if (this.clsDocPrintAnyFile.PrintAnyFile(dtSelected, this.priv_sPrinterName) == 0)
                {
                    sFeedback = "Uw documenten zijn naar de printer gestuurd!";
                }
                else
                {
                    sFeedback = "Er is iets fout gegaan bij het afdrukken van een of meer bestanden. Blijft het probleem zich voordoen, neem dan contact op met uw systeembeheerder.";
                }
            }

            this.PMmisc.msgBoxInfo(sFeedback, MessageBoxButton.OK, this);
        }

        /// <summary>
        /// Converts every document of the batch to PDF or to a mail with the PDF attached. It
        /// updates each batch record, and any linked tblDocs registration, to the new file, sets
        /// the batch type, and deletes the old files only after all rows are done. The buttons that
        /// call it are enabled only when every row is checked, and any row with a missing file
        /// stops it before anything changes.
        /// </summary>
        private void OmzettenNaarType(string sToType, string SOutlooksjabloonbestand)
        {
            foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
            {
                if (Convert.ToBoolean(ddrv.Row["BestandBestaatJN"]) == false)
                {
                    this.PMmisc.msgBoxError("Er bevindt zich een niet-bestaand document in deze batch. Verwijder deze batch-regel eerst s.v.p.", "", this);
                    return;
                }
            }

            if (this.PMmisc.msgBoxInfo("Bij het omzetten naar " + sToType + " worden de oorpronkelijke bestanden verwijderd. Weet u zeker dat u door wilt gaan?", MessageBoxButton.YesNo, this) == MessageBoxResult.No)
            {
                return;
            }

            if (this.PMmisc.msgBoxInfo("Zorg ervoor dat alle bestanden uit deze batch gesloten zijn! Weet u zeker dat u dit hebt gecontroleerd?", MessageBoxButton.YesNo, this) == MessageBoxResult.No)
            {
                return;
            }

            var frm = new frmInfoBox();
            frm.txtProcedureInfo.Text = "DocMaker 2.0";
            // The progress maximum is the row count plus one; the value goes up by one per row.
            frm.prgBar.Maximum = this.PMdtSelectedBatch.Rows.Count + 1;
            frm.txtMsg.Text = "Bezig met transformatie naar " + sToType + "...";
            frm.Show();
            this.PMmisc.DoEvents();

            var iCnt = 0;
            var sOldFilesToBeRemoved = new List<string>();
            try
            {
                foreach (DataRowView ddrv in this.PMdtSelectedBatch.DefaultView)
                {
                    iCnt++;
                    frm.prgBar.Value = iCnt;
                    this.PMmisc.DoEvents();

                    var sBestand = ddrv.Row["Bestandsnaam"].ToString();
                    var sBestandsPad = ddrv.Row["Bestandspad"].ToString();
                    var sFilePath = ddrv.Row["Bestandspad"].ToString() + "\\" + ddrv.Row["Bestandsnaam"].ToString();
                    if (sFilePath.Contains(this.SDigDos) == false)
                    {
                        sFilePath = this.PMmisc.SCreateFullFilePath(ddrv["Bestandspad"].ToString(), ddrv["Bestandsnaam"].ToString());
                    }

                    // Old files are collected and deleted at the end, so a failure partway leaves
                    // the originals on disk.
                    sOldFilesToBeRemoved.Add(sFilePath);
                    var sNewFilePath = "";
                    if (sToType == ".pdf")
                    {
                        sNewFilePath = this.clsPMDocMakerCreate.ConvertWordToPDF(sFilePath);
                    }
                    else // hier geldt al .pdfmail / doctype = Email => .pdf even uit foutcheck gehaald.
                    {
                        this.clsPMDocMakerCreate.doc_iRelatieID = Convert.ToInt32(ddrv.Row["RelatieID"]);
                        this.clsPMDocMakerCreate.doc_iCPID = Convert.ToInt32(ddrv.Row["CPID"]);
                        this.clsPMDocMakerCreate.VulCPVariabelen();
                        var sSubject = ddrv.Row["Onderwerp"].ToString();
                        var sTo = "";
                        // The contact person's address is preferred; without one the company
                        // address is used. With neither, no mail is built and the new path stays
                        // empty.
                        if (!string.IsNullOrEmpty(this.clsPMDocMakerCreate.doc_strCPEMail))
                        {
                            sTo = this.clsPMDocMakerCreate.doc_strCPEMail;
                        }

                        if (string.IsNullOrEmpty(sTo) && !string.IsNullOrEmpty(this.clsPMDocMakerCreate.doc_strEMailBedrijf))
                        {
                            sTo = this.clsPMDocMakerCreate.doc_strEMailBedrijf;
                        }

                        if (!string.IsNullOrEmpty(sTo))
                        {
                            frm.txtMsg.Text = "Document " + iCnt + ": omzetten naar mail-attachment...";
                            this.PMmisc.DoEvents();

                            sNewFilePath = this.clsPMDocMakerCreate.AttachPDF_ToMail(SOutlooksjabloonbestand, sFilePath, this.clsPMDocMakerCreate.doc_sAfzenderEMail, sTo, sSubject);
                        }
                    }

                    sBestand = System.IO.Path.GetFileName(sNewFilePath);
                    sBestandsPad = System.IO.Path.GetDirectoryName(sNewFilePath);
                    // New files inside the dossier are stored relative to its root, matching the
                    // format of the other rows.
                    if (sBestandsPad.Contains(this.SDigDos))
                    {
                        sBestandsPad = this.PMmisc.SStripFilePath(sBestandsPad);
                    }

                    // Record in DocMaker bijwerken
                    var sSql = "UPDATE tblDocMakerBatchDocs SET Bestandspad = '" + sBestandsPad.Replace("'", "''") + "', Bestandsnaam = '" + sBestand.Replace("'", "''") + "' WHERE ID = " + Convert.ToInt32(ddrv.Row["ID"]);
                    this.PMdb.ExecSQL(sSql);
                    if (this.PMdb.ErrorCount > 0)
                    {
                        this.PMmisc.msgBoxError("Melding van SQL Server: " + this.PMdb.GetErrorText(1), "",this);
                    }

                    // ook record in tblDocs bijwerken, anders word er weer nieuwe registratie gemaakt bij verzenden e.d.: dat is niet de bedoeling!
                    if (ddrv.Row["Doc_id"] != null && ddrv.Row["Doc_id"].ToString() != "")
                    {
                        sSql = "UPDATE tblDocs SET Pad = '" + sBestandsPad.Replace("'", "''") + "', Naam = '" + sBestand.Replace("'", "''") + "' WHERE Doc_id = " + Convert.ToInt32(ddrv.Row["Doc_id"]);
                        this.PMdb.ExecSQL(sSql);
                        if (this.PMdb.ErrorCount > 0)
                        {
                            this.PMmisc.msgBoxError("Melding van SQL Server: " + this.PMdb.GetErrorText(1), "",this);
                        }
                    }
                }

                this.PMdtSelectedBatch.AcceptChanges();

                // Batch in DocMaker bijwerken, moet gezien worden als omgezette batch! Nodig bij bewerken van batch-opnamedatum.
                var iBatchID = Convert.ToInt32(this.PMmisc.GetValueFromSelectedRow(this.PMmisc.GetSelectedDataRowFromCombo(this.cmbBatches), "ID"));
                // The batch type is set to match the new files, so the type icon and the button
                // rules in CountSelectedRecords apply to the converted batch.
                if (sToType == ".pdf")
                {
                    sToType = "Pdf";
                }
                else
                {
                    sToType = "Email";
                }

                var sSql2 = "UPDATE tblDocMakerBatchBeheer SET Type = '" + sToType + "' WHERE ID = " + iBatchID;
                this.PMdb.ExecSQL(sSql2);
                if (this.PMdb.ErrorCount > 0)
                {
                    this.PMmisc.msgBoxError("Melding van SQL Server: " + this.PMdb.GetErrorText(1), "", this);
                }

                foreach (var s in sOldFilesToBeRemoved)
                {
                    if (System.IO.File.Exists(s))
                    {
                        System.IO.File.Delete(s);
                        Thread.Sleep(400);
                    }
                }

                // The batch list is refilled and the converted batch reselected by ID, which
                // reloads its grid with the new files.
                this.VulBatchesList(null,null);

                for (var t = 0; t <= this.cmbBatches.Items.Count - 1; t++)
                {
                    var cbi = this.cmbBatches.Items[t].GetType();
                    if (Convert.ToInt32(((DataRowView)this.cmbBatches.Items[t])["ID"]) == iBatchID)
                    {
                        this.cmbBatches.SelectedIndex = t;
                        break;
                    }
                }
                    
            }
            catch (Exception ex)
            {
                this.PMmisc.msgBoxError("Er is een fout opgetreden!" + Environment.NewLine + Environment.NewLine + "Controleer de gegevens in batchbeheer en verwijder evt. 'foute' batchbestanden. Indien dit vaker voorkomt, neem dan contact op met de systeembeheerder." + Environment.NewLine + Environment.NewLine + "Foutmelding: " + ex.Message, "", null);
                return;
            }
            finally
            {
                frm.Close();
                this.PMmisc.msgBoxInfo("De procedure is afgerond.", MessageBoxButton.OK, null);
            }
        }

        /// <summary>
        /// Walks up the visual tree from the clicked element to its DataGridRow, selects that row
        /// and returns the grid's selected item. If no row is found, setting IsSelected throws and
        /// the method returns null, which callers treat as "nothing to do".
        /// </summary>
        private DataRowView GetDataRowView(object sender, MouseButtonEventArgs e)
        {
            try
            {
                DependencyObject obj = (DependencyObject)sender;
                while (obj != null && !(obj is DataGridRow))
                {
                    obj = VisualTreeHelper.GetParent(obj);
                }

                var dataGridRow = (DataGridRow)obj;
                dataGridRow.IsSelected = true;

                return (DataRowView)this.dgBatches.SelectedItem;
            }
            catch (Exception)
            {
                return null;
            }
        }
 
        /// <summary>
        /// Runs on every change to a row. It enables save and restore as soon as a pending change
        /// to Documentdatum, Toelichting or Trefwoorden is found. Changes to other columns, such as
        /// the check flag, do not enable them; saving or restoring disables them again.
        /// </summary>
        private void Row_Changed(object sender, DataRowChangeEventArgs e)
        {
            try
            {
                var dtChanges = this.PMdtSelectedBatch.GetChanges();
                if (dtChanges != null)
                {
                    foreach (DataRow dr in dtChanges.Rows)
                    {
                        if (dr.RowState == DataRowState.Modified)
                        {
                            foreach (DataColumn dc in dtChanges.Columns)
                            {
                                if (dr[dc, DataRowVersion.Original].Equals(dr[dc, DataRowVersion.Current]) == false)
                                {
                                    if (dc.ColumnName == "Documentdatum"
                                        || dc.ColumnName == "Toelichting"
                                        || dc.ColumnName == "Trefwoorden")
                                    {
                                        this.cmdOpslaan.IsEnabled = true;
                                        this.cmdHerstellen.IsEnabled = true;
                                        break;
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Counts the checked rows in the view and sets the counter text and button states. An
        /// e-mail batch enables sending and any other type enables printing, but only while at
        /// least one row is checked.
        /// </summary>
        private void CountSelectedRecords()
        {
            var iCount = this.PMdtSelectedBatch.DefaultView.Count;
            this.priv_iCountSelected = 0;

            if (iCount > 0)
            {
                try
                {
                    // ToTable copies the view, so the count follows the current sort and filter
                    // rather than the table's own row order.
                    foreach (DataRow dr in this.PMdtSelectedBatch.DefaultView.ToTable().Rows)
                    {
                        if (Convert.ToBoolean(dr["AanvinkenJN"]))
                        {
                            this.priv_iCountSelected = this.priv_iCountSelected + 1;
                        }
                    }
                }
                catch (Exception)
                {
                }

                this.cmdSelectAll.IsEnabled = true;
                this.cmdDeSelectAll.IsEnabled = true;
                this.cmdRegistreren.IsEnabled = true;

                if (this.priv_IsEmailBatch)
                {
                    this.cmdVerzenden.IsEnabled = true;
                }

                if (this.priv_IsEmailBatch == false)
                {
                    this.cmdAfdrukken.IsEnabled = true;
                }

                // The text differs for zero, one and several checked rows. For example, 4 listed
                // and 2 checked reads "4; 2 documenten geselecteerd".
                if (this.priv_iCountSelected == 0)
                {
                    this.txtCountSelected.Text = "Aantal documenten in lijst: " + iCount + "; geen documenten geselecteerd";
                    this.cmdDeSelectAll.IsEnabled = false;
                    this.cmdRegistreren.IsEnabled = false;
                    this.cmdVerzenden.IsEnabled = false;
                    this.cmdAfdrukken.IsEnabled = false;
                }
                else if (this.priv_iCountSelected != 1)
                {
                    this.txtCountSelected.Text = "Aantal documenten in lijst: " + iCount + "; " + this.priv_iCountSelected + " documenten geselecteerd";
                }
                else if (this.priv_iCountSelected == 1)
                {
                    this.txtCountSelected.Text = "Aantal documenten in lijst: " + iCount + "; 1 document geselecteerd";
                }
            }
            else
            {
                this.txtCountSelected.Text = "Aantal documenten in lijst: geen (pas uw selectie aan).";
                this.cmdSelectAll.IsEnabled = false;
                this.cmdDeSelectAll.IsEnabled = false;
                this.cmdRegistreren.IsEnabled = false;
                this.cmdVerzenden.IsEnabled = false;
                this.cmdAfdrukken.IsEnabled = false;
            }

            // The conversions need every listed row checked. For a Pdf batch with 5 rows, 5
            // checked enables cmdPdfNaarMail, while 4 checked disables it.
            if (iCount == this.priv_iCountSelected && this.priv_sDocType == "Worddocument") { this.cmdWordNaarPdf.IsEnabled = true; }
            else { this.cmdWordNaarPdf.IsEnabled = false; }

            if (iCount == this.priv_iCountSelected && this.priv_sDocType == "Pdf") { this.cmdPdfNaarMail.IsEnabled = true; }
            else { this.cmdPdfNaarMail.IsEnabled = false; }
        }

        private void frmClose(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Opens the help page for this window through PM_ShowHelp.
        /// </summary>
        private void frmHelp(object sender, RoutedEventArgs e)
        {
            this.PMmisc.PM_ShowHelp("https://help.docs.example/record/docmaker/handleiding-docmaker/batchbeheer");
        }
        #endregion
    }
}
