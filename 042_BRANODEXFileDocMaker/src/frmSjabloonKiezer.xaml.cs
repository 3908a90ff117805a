/*
 * Lets the user pick a Word template from a folder tree, preview it, and generate a document from
 * it for one relation, with optional contact person, year code, subject, reference, date,
 * third-party address and linked post number. Callers set the public doc_ fields before showing
 * the window, and ContentRendered reads them. The order of use is enforced through button states:
 * choosing a template enables btnNieuw, which copies the form values into ClsPMDocMaker and
 * generates the file; that in turn enables the three save buttons. Those buttons all run
 * CreateDocument, which optionally turns the file into a PDF, an email, or a PDF attached to a
 * mail template. It then either opens the file or hands it to the registration dialog. A reserved
 * outgoing post number that never gets a registered document is deleted again when the window
 * closes.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using LoggingService = BRANODEX.Services.LoggingService;
using Licentie = BRANODEX.Domain.Licentie;
using LicentieID = BRANODEX.Domain.LicentieID;
using LicentieException = BRANODEX.Services.LicentieException;
using LicentieService = BRANODEX.Services.LicentieService;
using Show = BRANODEX.CompositeControls.Show;
using ZoekRelatie = BRANODEX.CompositeControls.ZoekRelatie;
using MessageBox = System.Windows.Forms.MessageBox;
using MessageBoxButtons = System.Windows.Forms.MessageBoxButtons;
using ConfigService = BRANODEX.Configuration.ConfigService;
using ISettingAccessor = BRANODEX.Configuration.ISettingAccessor;
using DigiRecordAccess = BRANODEX.File.DigiRecord.DigiRecordAccess;
using SettingAccessorExtensions = BRANODEX.File.DigiRecord.SettingAccessorExtensions;
using StatisticsRecordModuleActions = BRANODEX.Services.Statistics.StatisticsRecordModuleActions;
using MessageBoxImage = System.Windows.MessageBoxImage;
using MessageBoxResult = System.Windows.MessageBoxResult;
using Mouse = System.Windows.Input.Mouse;

namespace BRANODEX.File.DocMaker
{
    public partial class frmSjabloonKiezer : Window
    {
        /// <summary>
        /// Helper instances live as long as the window; ClsPMDocMaker also carries state between
        /// btnNieuw_Click and CreateDocument, such as the reserved post number, the year code and
        /// the email addresses.
        /// </summary>
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private readonly ClsDocMakerCreate ClsPMDocMaker = new ClsDocMakerCreate();
        private readonly ClsDocMakerGeneral ClsDocManagement = new ClsDocMakerGeneral();
        private readonly ClsWebServices ClsPMWebService = new ClsWebServices();

        /// <summary>
        /// Created in the constructor from the configured ODBC connection string, and handed to
        /// ClsPMDocMaker before each generation so both use the same connection.
        /// </summary>
        private DataBase PMdb;

        /// <summary>
        /// Stays null until a post list is first loaded; expPost_Expanded uses that null check to
        /// query only on the first expand, and DeselectAllOtherRows edits its rows in place.
        /// </summary>
        private DataTable priv_dtPost;
        /// <summary>
        /// Assigned whenever the template tree is (re)built, either from the registered location or
        /// from a folder the user picks; the tree handlers use it to tell templates from folders
        /// and to resolve right-clicks.
        /// </summary>
        private TreeViewData PMTV;

        //_____________________________________________________________________
        private Point RightButtonClickedAt;
        /// <summary>
        /// Remembers the item and position of the last right-click on the template tree, copied
        /// from PMTV.
        /// </summary>
        private TreeViewItem RightClickedItem;

        //Var-Declaraties:

        public string doc_sHeader,
               doc_sZoekcode,
               doc_sSoortRelatie,
               doc_sJaarCode;

        /// <summary>
        /// doc_iRelatieID_DerdenAdres is 0 when no third-party address is chosen; doc_iNieuweDocID
        /// stays 0 until registration returns an ID, and Window_Closing relies on that.
        /// </summary>
        public int doc_iRelatieID,
                    doc_iRelatieID_DerdenAdres,
                    doc_iCPID,
                    doc_iNieuweDocID;

        /// <summary>
        /// Post number of the single ticked row in the post list; 0 means none, and it is reset to
        /// 0 whenever either list is reloaded.
        /// </summary>
        int doc_iPostnummer;

        /// <summary>
        /// Full path of the generated file; CreateDocument replaces it with the PDF or email path
        /// when it converts, so it always points at the newest output.
        /// </summary>
        private string doc_sNieuweDocument_VolledigeNaam = "";

        /// <summary>
        /// Set to true only when a registration that included storing in the digital record
        /// returned a document ID, so the caller can read it after the window closes.
        /// </summary>
        public bool doc_boolDRregistratieJN;

        /// <summary>
        /// The first flag mirrors the no-preview checkbox; the second latches to true once a
        /// preview fails (returns -1) and the viewer is hidden, so later selections skip the
        /// preview.
        /// </summary>
        bool priv_bNoPreviewWordTemplate,
                       priv_bNoPreviewWordDocument;

        /// <summary>
        /// Cache for IsDigiRecordAuthenticated: time of the last real check and its result.
        /// </summary>
        private DateTime? _lastCheckedDigiRecordAuthenticated;
        private bool _isDigiRecordAuthenticated;

        /// <summary>
        /// Avoids calling the registration and authentication checks on every read by caching the
        /// result for three seconds; for example, with a check at 10:00:00 a read at 10:00:02
        /// returns the cached value and a read at 10:00:04 checks again.
        /// </summary>
        public bool IsDigiRecordAuthenticated
        {
            get
            {
                // True on the very first read (no timestamp yet) or when the last check is more
                // than three seconds old.
                if ( !_lastCheckedDigiRecordAuthenticated.HasValue ||
                      DateTime.Now.Subtract(TimeSpan.FromSeconds(3.0)) > _lastCheckedDigiRecordAuthenticated.Value )
                {
                    _lastCheckedDigiRecordAuthenticated = DateTime.Now;
                    // Both conditions must hold; SetProperty stores the result and raises
                    // PropertyChanged only when it differs from the cached value.
                    SetProperty(ref _isDigiRecordAuthenticated,
                            DigiRecordAccess.IsRegistrationEnabled() && DigiRecordAccess.IsAuthenticated()
                                );
                }

                return _isDigiRecordAuthenticated;
            }
        }

        /// <summary>
        /// Raised by SetProperty with the caller's member name, for example
        /// IsDigiRecordAuthenticated.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        private void RaisePropertyChanged([CallerMemberName] string propertyName = null)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }

        /// <summary>
        /// Compares with the default equality comparer for the type, so assigning the same value
        /// again neither writes nor notifies.
        /// </summary>
        private void SetProperty<TProperty>(
            ref TProperty field, TProperty value, [CallerMemberName] string propertyName = null
                                           )
        {
            if ( EqualityComparer<TProperty>.Default.Equals(field, value) )
            {
                return;
            }

            field = value;
            RaisePropertyChanged(propertyName);
        }

        //ENDE-VAR.DECL.---------------------------------------------------_

        public frmSjabloonKiezer()

        {
            // Must run first, because every later line uses controls created from the XAML.
            InitializeComponent();

            // Loads the DocMaker defaults, including doc_sDocMakerSjabloonLocatie;
            // Vul_DocMakerSjablonen and the download buttons read it, so this call must precede
            // them.
            ClsPMDocMaker.GetDefaultValuesFromDocMakerRegistry();
            PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);

            // Explains in the UI why the template preview can be switched off on slow
            // workstations.
            chkNoPreview.ToolTip = "Op sommige werkstations kan het lang duren voordat de preview van het sjabloon wordt getoond." + System.Environment.NewLine +
            "Dit heeft waarschijnlijk met de geïnstalleerde videokaart te maken." + System.Environment.NewLine +
            "In dat geval, en als u toch wel weet welk sjabloon u wilt selecteren, kunt u de preview hier uitzetten.";

            // Year codes are filled here; the caller's doc_sJaarCode is only applied later in
            // ContentRendered, after the combo has items.
            ClsDocManagement.VulComboJaarCode(cmbJaarcode);
            // Builds the template tree from the registered location as soon as the window is
            // created.
            Vul_DocMakerSjablonen();
            // Tooltip states that the third-party relation affects only the address and salutation
            // fields, and the email address for an email.
            cmdAdresAndereRelatie.ToolTip = "Kies voor de adressering een andere relatie dan die waarvoor u nu een document maakt." + System.Environment.NewLine + System.Environment.NewLine +
                                          "Let op: dit is alleen van toepassing op de velden BedrijfsNaamTav, Brief-adres, Postcode brief-adres, Plaats brief-adres, Land brief-adres en Brief-aanhef." + System.Environment.NewLine + System.Environment.NewLine +
                                          "Bij een email zal het standaard email-adres van de gekozen relatie worden gebruikt (indien aanwezig).";
        }

        /// <summary>
        /// Runs after construction, once the caller has had a chance to set the public doc_ fields,
        /// so header, contact list and year code depend on them here rather than in the
        /// constructor.
        /// </summary>
        private void Window_ContentRendered(object sender, EventArgs e)
        {
            Header.Title = doc_sHeader;

            // The contact person query filters on doc_iRelatieID, so it needs the relation set by
            // the caller.
            VulCPlijst();
            // Only a non-empty year code from the caller overrides the combo's own selection.
            if (doc_sJaarCode != null && doc_sJaarCode != "")
            {
                cmbJaarcode.Text = doc_sJaarCode;
            }
            // The document date defaults to today; btnNieuw also falls back to now when the picker
            // is cleared.
            dpDocDatum.SelectedDate = DateTime.Now;
        }

        /// <summary>
        /// Grows the expander to show the post list and loads the list lazily, choosing incoming or
        /// outgoing post from the radio button.
        /// </summary>
        private void expPost_Expanded(object sender, RoutedEventArgs e)
        {
            if (expPost.IsExpanded)
            {
                expPost.Width = 751;
                expPost.Height = 456;
            }
            if (priv_dtPost == null)
            {
                if ((bool)optShowPostIn.IsChecked)
                {
                    GetPostInLijst();
                }
                else
                {
                    GetPostUitLijst();
                }
            }
        }

        /// <summary>
        /// Shrinks the expander back to its header size when collapsed.
        /// </summary>
        private void expPost_Collapsed(object sender, RoutedEventArgs e)
        {
            if (!expPost.IsExpanded)
            {
                expPost.Width = 148;
                expPost.Height = 24;
            }
        }

        /// <summary>
        /// Each click re-queries the list, which also clears any ticked post number.
        /// </summary>
        private void optShowPostIn_Click(object sender, RoutedEventArgs e)
        {
            GetPostInLijst();
        }

        private void optShowPostUit_Click(object sender, RoutedEventArgs e)
        {
            GetPostUitLijst();
        }

        /// <summary>
        /// Makes the tick boxes in the post list behave like single choice: walks up the visual
        /// tree from the clicked checkbox to its row, then to the ListView, selects that row, and
        /// unticks every other row.
        /// </summary>
        private void chk1_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                var row = sender as DependencyObject;
                // First walk stops at the enclosing ListViewItem, the row that holds the clicked
                // checkbox.
                while (row != null && !(row is ListViewItem))
                {
                    row = VisualTreeHelper.GetParent(row);
                }
                var item = row as ListViewItem;

                // Continues from that row up to the ListView itself, so the row can be made the
                // selected item.
                while (row != null && !(row is ListView))
                {
                    row = VisualTreeHelper.GetParent(row);
                }
                var list = row as ListView;

                list.SelectedItem = item.Content;
                DeselectAllOtherRows();
            }

            catch (Exception ex) { }

        }

        /// <summary>
        /// Downloads the sample template archive into the registered template location, then
        /// rebuilds the tree so the new files appear.
        /// </summary>
        private void btnGetSjablonen_Click(object sender, RoutedEventArgs e)
        {
            // Download Voorbeeld sjablonen DocMaker
            ClsPMWebService.GetDefaultWordTemplates(ClsPMDocMaker.doc_sDocMakerSjabloonLocatie, "BRANODEX-DocMaker Voorbeeldsjablonen.zip");
            Vul_DocMakerSjablonen();
        }

        /// <summary>
        /// Same as the general download, but with the audit plan sample archive; the button is only
        /// enabled when that license is valid.
        /// </summary>
        private void btnGetSjablonenAP_Click(object sender, RoutedEventArgs e)
        {
            // Download Voorbeeld sjablonen DocMaker
            ClsPMWebService.GetDefaultWordTemplates(ClsPMDocMaker.doc_sDocMakerSjabloonLocatie, "BRANODEX AuditPlan Voorbeeldjablonen.zip");
            Vul_DocMakerSjablonen();
        }

        /// <summary>
        /// Shared by both location radio buttons: with the alternative option, the user picks a
        /// folder and the tree is built from it; otherwise the registered location is reloaded.
        /// </summary>
        private void optDocMaker_Click(object sender, RoutedEventArgs e)
        {
            if ((bool)optAnders.IsChecked)
            {
                System.Windows.Forms.FolderBrowserDialog openFileDialogWord = new System.Windows.Forms.FolderBrowserDialog();
                openFileDialogWord.Description = "Select a folder";

                // Cancelling the folder dialog leaves the tree and buttons as they were.
                if (openFileDialogWord.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                {
                    optDocMaker.ToolTip = openFileDialogWord.SelectedPath;
                    PMTV = ClsPMDocMaker.TvSjablonenLocatie(openFileDialogWord.SelectedPath, docvwMain, tvSjablonenLocatie);
                    // Downloads target the registered location, so they are disabled while
                    // browsing another folder.
                    btnGetSjablonen.IsEnabled = false;
                    btnGetSjablonenAP.IsEnabled = false;
                    this.Cursor = Cursors.Arrow;
                    Mouse.OverrideCursor = this.Cursor;
                }
                else
                {
                    return;
                }
            }
            else
            {
                //OptDocMaker
                Vul_DocMakerSjablonen();
            }
        }

        /// <summary>
        /// Only the template preview flag follows the checkbox; the latched document-preview flag
        /// is not reset here.
        /// </summary>
        private void chkNoPreview_Click(object sender, RoutedEventArgs e)
        {
            if (chkNoPreview.IsChecked == true)
            {
                priv_bNoPreviewWordTemplate = true;
            }
            else
            {
                priv_bNoPreviewWordTemplate = false;
            }
        }

        /// <summary>
        /// Selects the item under a right-click, so that item is current when the context action
        /// runs.
        /// </summary>
        private void tvSjablonenLocatie_PreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
        {
            // An empty tree has nothing to hit-test, so the event is ignored.
            if (tvSjablonenLocatie.Items.Count == 0)
            {
                return;
            }

            PMTV.RightButtonDown(e);

            // A click on empty space yields no item and keeps the previous selection.
            if (PMTV.RightClickedItem == null)
            {
                return;
            }

            RightClickedItem = PMTV.RightClickedItem;
            RightClickedItem.IsSelected = true;
            RightButtonClickedAt = PMTV.RightButtonClickedAt;
        }

        /// <summary>
        /// Reacts to a new selection by resetting all generation state, checking that the item is a
        /// template file, refusing templates the open-instance check flags, and showing a preview.
        /// It does not use its arguments.
        /// </summary>
        private void tvSjablonenLocatie_SelectedItemChanged(object sender, RoutedPropertyChangedEventArgs<object> e)
        {
            if (tvSjablonenLocatie.Items.Count == 0)
            {
                return;
            }

            // The info box is only shown once the template passes its checks, and the returns
            // before that point leave it unshown.
            var winInfoBox = new frmInfoBox();
            winInfoBox.txtProcedureInfo.Text = "BRANODEX-DocMaker 2.0";
            winInfoBox.txtMsg.Text = "bezig met ophalen van sjabloon. Een ogenblik geduld svp...";

            try
            {
                var item = (TreeViewItem)tvSjablonenLocatie.SelectedItem;
                bool isWordTemplate = false;

                if (item != null)
                {
                    // Clears the previous document and disables every save path, so a stale
                    // generated file cannot be registered against a new template.
                    docvwMain.Document = null;
                    btnNieuw.IsEnabled = false;
                    borderWarning.Visibility = Visibility.Collapsed;
                    txtReady.Visibility = Visibility.Collapsed;
                    btnRegistreer.IsEnabled = false;
                    btnRegistreerDR.IsEnabled = false;
                    btnNietRegistreren.IsEnabled = false;
                    stackOpslaanAls.IsEnabled = false;

                    // Only leaves carry a file path in Tag; selecting a folder just clears the
                    // state above.
                    if (PMTV.isLeaf(item))
                    {
                        // For example, a Tag of a path ending in "Brief.dotx" gives ".dotx" and
                        // passes; ".docx" is rejected with a message.
                        string foundExt = Path.GetExtension(item.Tag.ToString());
                        if (foundExt == ".dot" || foundExt == ".dotx" || foundExt == ".dotm")
                        {
                            isWordTemplate = true;
                        }

                        if (!isWordTemplate)
                        {
                            PMmisc.msgBoxError("Kies alleen MS-Word-sjabloonbestanden!");
                            return;
                        }
                        /*************SJABLOONDETECTIE*********************/
                        if (ClsPMDocMaker.DetectWord_OpenedTemplateInstances(item.Tag.ToString()))
                        {
                            docvwMain.Document = null;
                            item.IsSelected = false;
                            return;
                        }
                        /*************SJABLOONDETECTIE*********************/
                        this.Cursor = Cursors.Wait;
                        Mouse.OverrideCursor = this.Cursor;
                        winInfoBox.Show(); PMmisc.DoEvents();

                        // Preview is skipped when the user turned it off. Once a preview returns
                        // -1, the viewer is hidden and priv_bNoPreviewWordDocument keeps later
                        // selections from trying again.
                        if (!priv_bNoPreviewWordTemplate)
                        {
                            if (priv_bNoPreviewWordDocument ||
                               ClsPMDocMaker.PreviewWordDocument(item.Tag.ToString(), docvwMain) == -1)
                            {
                                priv_bNoPreviewWordDocument = true;
                                docvwMain.Visibility = Visibility.Hidden;
                            }
                            PMmisc.DoEvents();
                        }
                        // Generation becomes possible only after a valid template passed all
                        // checks.
                        btnNieuw.IsEnabled = true;
                        borderWarning.Visibility = Visibility.Visible;

                        // The subject defaults to the template name, for example "Offerte.dotx"
                        // becomes "Offerte"; the email options require a non-empty subject.
                        txtOnderwerp.Text = Path.GetFileNameWithoutExtension(item.Tag.ToString());
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are shown, and the cleanup below still closes the info box and restores
                // the cursor.
                PMmisc.msgBoxError("Error occurs, The error message is " + ex.ToString());
            }

            txtPreview.Text = "Preview sjabloon";
            winInfoBox.Close();

            this.Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Toggling the reservation invalidates any generated document, because the post number
        /// goes into the document; all save paths are disabled until btnNieuw is pressed again.
        /// </summary>
        private void chkReserveerPostnummer_Click(object sender, RoutedEventArgs e)
        // Hier wordt als er al een document is gemaakt het document opnieuw gemaakt, maar met verwijzing naar het Postnummer OUT
        {
            stackOpslaanAls.IsEnabled = false;
            btnRegistreer.IsEnabled = false;
            btnRegistreerDR.IsEnabled = false;
            btnNietRegistreren.IsEnabled = false;
            borderWarning.Visibility = Visibility.Visible;
            txtReady.Visibility = Visibility.Collapsed;

            if (docvwMain.Document != null && btnRegistreer.IsEnabled)
            {
                // Dit document bestaat al, verwijder het oude document en maak een nieuwe om het poststuknummer mee te geven
                tvSjablonenLocatie_SelectedItemChanged(null, null);
            }
        }

        /// <summary>
        /// Lets the user address the document to another relation; only the address, salutation and
        /// email fields use doc_iRelatieID_DerdenAdres.
        /// </summary>
        private void cmdAdresAndereRelatie_Click(object sender, RoutedEventArgs e)
        {
            ZoekRelatie ZoekRelatieWin = new ZoekRelatie();
            try
            {
                ZoekRelatieWin.ShowDialog();
            }
            catch (System.Runtime.InteropServices.SEHException ex)
            {
                LoggingService.Current.Log(ex);
                BRANODEX.CompositeControls.Show.Dialog.Error("Er is een systeemfout opgetreden.", ex.ToString());
            }
            catch (Exception ex)
            {
            }

            // An ID of 0 means nothing was chosen, and choosing the document's own relation
            // changes nothing.
            if (ZoekRelatieWin.CurrentRelatie != null &&
                ZoekRelatieWin.CurrentRelatie.ID != 0)
            {
                if (ZoekRelatieWin.CurrentRelatie.ID == doc_iRelatieID)
                {
                    //Geselecteerde relatie is hetzelfde als de relatie waarvoor het document wordt gemaakt
                    return;
                }

                doc_iRelatieID_DerdenAdres = ZoekRelatieWin.CurrentRelatie.ID;
                // Looks up the chosen relation's company name in tblNAW for the confirmation text.
                string strAdresseerNaam = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID =" + doc_iRelatieID_DerdenAdres.ToString()).ToString();
                txtDerdenAdres.Text = "Adressering aan " + strAdresseerNaam;
                cmdVerwijderDerdenadres.IsEnabled = true;
            }
        }

        /// <summary>
        /// Resets to "no third-party address" (ID 0) and restores the prompt text.
        /// </summary>
        private void cmdVerwijderDerdenadres_Click(object sender, RoutedEventArgs e)
        {
            doc_iRelatieID_DerdenAdres = 0;
            cmdVerwijderDerdenadres.IsEnabled = false;
            txtDerdenAdres.Text = "Indien u het document wilt adresseren aan een andere relatie, kies deze dan middels nevenstaande knop.";
        }

        /// <summary>
        /// Copies every form value into ClsPMDocMaker and generates the document from the selected
        /// template, then enables the save paths. The DigiRecord button is enabled only when
        /// authenticated.
        /// </summary>
        private void btnNieuw_Click(object sender, RoutedEventArgs e)
        {
            this.Cursor = Cursors.Wait;
            Mouse.OverrideCursor = this.Cursor;

            try
            {
                var itemSjabloonTag = (TreeViewItem)tvSjablonenLocatie.SelectedItem;

                // These fields must be set before CreateDocumentNameFromTemplate, which reads them
                // from ClsPMDocMaker.
                ClsPMDocMaker.doc_PMdbCloneConn = PMdb;
                ClsPMDocMaker.doc_iRelatieID = doc_iRelatieID;
                ClsPMDocMaker.doc_iRelatieID_DerdenAdres = doc_iRelatieID_DerdenAdres;
                // The year code is cleared first, so a code from an earlier generation is not
                // reused when the combo has no selection.
                ClsPMDocMaker.doc_sJaarCode = "";

                if (cmbJaarcode.SelectedItem != null)
                {
                    ComboBoxItem selectedJaarcode = (ComboBoxItem)cmbJaarcode.SelectedItem;
                    ClsPMDocMaker.doc_sJaarCode = selectedJaarcode.Content.ToString();
                }
                try
                {
                    // With no contact person selected, the conversion throws and is ignored,
                    // leaving doc_iCPID and ClsPMDocMaker.doc_iCPID unchanged.
                    doc_iCPID = Convert.ToInt32(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromCombo(cmbCPs), "ID"));
                    ClsPMDocMaker.doc_iCPID = doc_iCPID;
                }
                catch (Exception) { }

                ClsPMDocMaker.doc_sOnderwerp = txtOnderwerp.Text;
                ClsPMDocMaker.doc_sReferentie = txtReferentie.Text;
                DateTime dDatum = DateTime.Now;
                if (dpDocDatum.SelectedDate != null)
                {
                    dDatum = (DateTime)dpDocDatum.SelectedDate;
                }
                ClsPMDocMaker.doc_dDatum = dDatum;
                // A number is reserved only once per window. The checkbox is then locked so the
                // reservation stays tied to this document, and Window_Closing deletes it if
                // nothing gets registered.
                if (chkReserveerPostnummer.IsChecked == true &&
                    string.IsNullOrEmpty(ClsPMDocMaker.doc_sReservedPoststuknummerUIT))
                {
                    ClsPMDocMaker.doc_sReservedPoststuknummerUIT = ClsPMDocMaker.ReserveerPoststuknummerUit();
                    chkReserveerPostnummer.IsHitTestVisible = false;
                }
                // A ticked post row is linked as incoming or outgoing according to the list
                // currently shown.
                if (doc_iPostnummer != 0)
                {
                    if (optShowPostIn.IsChecked == true)
                    {
                        ClsPMDocMaker.doc_strPostInNr = doc_iPostnummer.ToString();
                    }
                    else
                    {
                        ClsPMDocMaker.doc_strPostUitNr = doc_iPostnummer.ToString();
                    }
                }

                // Generates the document and keeps its full path for CreateDocument.
                doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.CreateDocumentNameFromTemplate(itemSjabloonTag.Tag.ToString(), docvwMain, false);
                stackOpslaanAls.IsEnabled = true;
                btnRegistreer.IsEnabled = true;
                if (IsDigiRecordAuthenticated)
                {
                    btnRegistreerDR.IsEnabled = true;
                }
                txtReady.Visibility = Visibility.Visible;
                // With a reserved post number, "do not register" stays disabled, so the document
                // can only leave this window through registration.
                if (chkReserveerPostnummer.IsChecked == false)
                {
                    btnNietRegistreren.IsEnabled = true;
                }
                else
                {
                    if (!string.IsNullOrEmpty(ClsPMDocMaker.doc_sReservedPoststuknummerUIT))
                    {
                        txtReservedPoststuknummer.Text = "Gereserveerd poststuknummer: " + ClsPMDocMaker.doc_sReservedPoststuknummerUIT.ToString();
                        txtReservedPoststuknummer.Visibility = Visibility.Visible;
                    }
                }

                borderWarning.Visibility = Visibility.Collapsed;
            }
            catch (Exception ex)
            {
                // The cursor is restored before the message, because the method returns early on
                // error.
                this.Cursor = Cursors.Arrow;
                Mouse.OverrideCursor = null;
                PMmisc.msgBoxError("Fout bij genereren van document." +
                            System.Environment.NewLine + System.Environment.NewLine +
                            ".NET foutmelding: " + ex.Message + System.Environment.NewLine + System.Environment.NewLine +
                            "Mogelijk is er een (verborgen) instantie van MS-Word actief. Ga naar Windows Taakbeheer en verwijder alle instanties van MS-Word onder 'Toepassingen' en 'Achtergrondprocessen'.", ex.Message);
                return;
            }

            this.Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Opens the generated file without registering it.
        /// </summary>
        private void btnNietRegistreren_Click(object sender, RoutedEventArgs e)
        {
            CreateDocument(false, false);
        }

        /// <summary>
        /// Registers the file without requiring the digital record.
        /// </summary>
        private void BtnRegistreer_Click(object sender, RoutedEventArgs e)
        {
            CreateDocument(true, false);
        }

        /// <summary>
        /// Registers the file and requires storing it in the digital record.
        /// </summary>
        private void btnRegistreerDR_Click(object sender, RoutedEventArgs e)
        {
            CreateDocument(true, true);
        }

        //***************************************************************************
        //Generieke-Methoden:
        //**********************************************************

        private void Vul_DocMakerSjablonen()
        {
            // Rebuilds the template tree from the registered location, and enables the audit plan
            // download only when that license is valid.
            string strSjabloonLocatie = "";
            if (!string.IsNullOrEmpty(ClsPMDocMaker.doc_sDocMakerSjabloonLocatie))
            {
                strSjabloonLocatie = ClsPMDocMaker.doc_sDocMakerSjabloonLocatie;
            }

            // An empty or missing location fails this check (Directory.Exists("") is false), so
            // the user gets a message and picks a folder instead.
            if (!Directory.Exists(strSjabloonLocatie))
            {
                this.Cursor = Cursors.Arrow;
                Mouse.OverrideCursor = null;
                PMmisc.msgBoxInfo("De geregistreerde sjablonenlocatie '" + strSjabloonLocatie + "' werd niet gevonden! Kies zelf een alternatief pad.");
                return;
            }

            optDocMaker.ToolTip = strSjabloonLocatie;
            PMTV = ClsPMDocMaker.TvSjablonenLocatie(strSjabloonLocatie, docvwMain, tvSjablonenLocatie);
            btnGetSjablonen.IsEnabled = true;

            Licentie licentie = null;
            LicentieID licentieID = LicentieID.PMAuditPlan;

            // A license error shows its message and ends the whole process.
            try
            {
                licentie = LicentieService.Current.GetLicentie(licentieID);
            }
            catch (LicentieException ex)
            {
                BRANODEX.CompositeControls.Show.Dialog.Information(ex.Message);
                Environment.Exit(Environment.ExitCode);
            }

            if ((bool)licentie.IsValid)
            {
                btnGetSjablonenAP.IsEnabled = true;
            }

            this.Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }

        /// <summary>
        /// Reads the post number of the selected row into doc_iPostnummer and unticks every other
        /// row; for example, with rows 105, 104 and 103 and 104 selected, rows 105 and 103 are set
        /// to false.
        /// </summary>
        private void DeselectAllOtherRows()
        {
            doc_iPostnummer = Convert.ToInt32(PMmisc.GetValueFromSelectedRow(PMmisc.GetSelectedDataRowFromListView(lvwPost), "Postnummer"));
            foreach (DataRow r in priv_dtPost.Rows)
            {
                if (Convert.ToInt32(r["Postnummer"]) != doc_iPostnummer)
                {
                    r["Aangevinkt"] = false;
                }
            }
            // Commits the edits so the rows do not stay marked as modified.
            priv_dtPost.AcceptChanges();
        }

        private void GetPostInLijst()
        {
            // Incoming post for this relation (Tbv), newest first. The literal 'False' column
            // gives each row an unticked checkbox, and the LEFT JOINs keep posts without a linked
            // document or a known person.
            string strSQL = @"SELECT  'False' AS Aangevinkt, tblPostInkomend.PostNummer AS Postnummer
                                ,tblPostInkomend.Datum
                                ,tblPersoneelEigen.NaamPersoneel AS Door
                                ,tblPostInkomend.Omschrijving AS Toelichting
                                ,tblDocs.Ref AS Referentie
                                FROM (tblPostInkomend 
                                LEFT JOIN tblDocs ON tblPostInkomend.GekoppeldeDocID = tblDocs.Doc_id) 
                                LEFT JOIN tblPersoneelEigen ON tblPostInkomend.Voor = tblPersoneelEigen.PersoonID 
                                WHERE Tbv=" + doc_iRelatieID + @"
                                ORDER BY Postnummer DESC";
            // A fresh table replaces the ListView's data, so the previous tick no longer applies
            // and doc_iPostnummer is reset.
            priv_dtPost = new DataTable();
            PMdb.GetData(strSQL, priv_dtPost);
            lvwPost.DataContext = priv_dtPost;
            doc_iPostnummer = 0;
        }

        private void GetPostUitLijst()
        {
            // Outgoing post addressed to this relation (Aan), with the sender's name, newest
            // first; the shape matches the incoming query so the same ListView columns bind.
            string strSQL = @"SELECT 'False' AS Aangevinkt, tblPostUitgaand.PostNummer AS Postnummer
                                ,tblPostUitgaand.Datum
                                ,tblPersoneelEigen.NaamPersoneel AS Door
                                ,tblPostUitgaand.Omschrijving AS Toelichting
                                ,tblDocs.Ref AS Referentie
                                FROM (tblPostUitgaand 
                                LEFT JOIN tblDocs ON tblPostUitgaand.GekoppeldeDocID = tblDocs.Doc_id) 
                                LEFT JOIN tblPersoneelEigen ON tblPostUitgaand.Van = tblPersoneelEigen.PersoonID 
                                WHERE Aan=" + doc_iRelatieID + @"
                                ORDER BY Postnummer DESC";
            priv_dtPost = new DataTable();
            PMdb.GetData(strSQL, priv_dtPost);
            lvwPost.DataContext = priv_dtPost;
            doc_iPostnummer = 0;
        }

        /// <summary>
        /// Active contact persons of the relation (IsVervallen=0). The default one comes first and
        /// gets a suffix on its name; the rest are sorted by name.
        /// </summary>
        private void VulCPlijst()
        {
            string strSQL = " SELECT tblPersonen.ID, tblRelatieContactpersonen.RelatieID, " +
                             "(CASE WHEN tblRelatieContactpersonen.IsDefault <>0 THEN VolledigeNaam + ' (standaard contactpersoon) ' ELSE VolledigeNaam END) AS CPnaam, " +
                             "tblRelatieContactpersonen.IsDefault " +
                             "FROM ((tblAanhef RIGHT JOIN (tblRelatieContactpersonen LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID) ON tblAanhef.ID = tblPersonen.AanhefID) RIGHT JOIN tblNAW ON tblRelatieContactpersonen.RelatieID = tblNAW.RelatieID) " +
                             "WHERE tblRelatieContactpersonen.RelatieID=" + doc_iRelatieID + " AND tblRelatieContactpersonen.IsVervallen=0 " +
                             "ORDER BY tblRelatieContactpersonen.IsDefault DESC, VolledigeNaam";

            DataTable dtTemp = new DataTable();
            PMdb.GetData(strSQL, dtTemp);

            // With no contact persons the combo keeps its XAML enabled state and data.
            if (dtTemp.Rows.Count != 0)
            {
                cmbCPs.IsEnabled = true;
                cmbCPs.DataContext = dtTemp;
                // Columns["ID"].ToString() yields the column name "ID", so the selected value is
                // the person ID.
                cmbCPs.SelectedValuePath = dtTemp.Columns["ID"].ToString();
                // Starts with no selection, so the user must choose a contact person explicitly.
                cmbCPs.SelectedIndex = -1;
            }
        }

        /// <summary>
        /// Logs usage, applies the chosen output form (PDF, email, or PDF attached to a mail
        /// template), and then either registers the file or opens it. Each conversion deletes the
        /// previous file, and any failure disables the save paths and shows the warning again.
        /// </summary>
        private void CreateDocument(bool bRegistreerJN, bool bOpslaanInDR)
        // Hier wordt het document aangemaakt en eventueel geregistreerd
        {
            //*********************************************
            // Send usage to statistics

            StatisticsRecordModuleActions StatisticsAction;
            // Statistics record whether registration was chosen; the second argument is always 0
            // here.
            if (bRegistreerJN)
            {
                StatisticsAction = StatisticsRecordModuleActions.DocMakerTab1RegistrationjesJA;
            }
            else
            {
                StatisticsAction = StatisticsRecordModuleActions.DocMakerTab1RegistrationjesNEE;
            }
            ClsStatisticsService.SendModuleUsageToStatistics(StatisticsAction, 0, doc_iRelatieID);

            //*********************************
            // Converteer naar PDF en verwijder het Word-document als PDF optie was geselecteerd

            string strOrigNieuweDocument_VolledigeNaam = doc_sNieuweDocument_VolledigeNaam;
            // Tells the registration dialog whether the file is an email; set only after a
            // successful email or attachment conversion.
            bool boolIsSourceEmail = false;
            // The converted PDF path replaces the document path, and the source file is deleted
            // afterwards.
            if ((bool)optOpslaanAlsPDF.IsChecked)
            {
                doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.ConvertWordToPDF(doc_sNieuweDocument_VolledigeNaam);

                if (System.IO.File.Exists(strOrigNieuweDocument_VolledigeNaam))
                {
                    System.IO.File.Delete(strOrigNieuweDocument_VolledigeNaam);
                }
            }

            //***********************************
            // Create Email als email optie was geselecteerd

            if ((bool)optOpslaanAlsEmail.IsChecked)
            {
                // An email needs a subject; this check returns without changing any buttons.
                if (txtOnderwerp.Text == "")
                {
                    PMmisc.msgBoxInfo("U hebt geen onderwerp ingevuld. Bij een email is dit verplicht. Doe dit alsnog s.v.p.");
                    return;
                }
                // Recipient order: the contact person's email, else the company email; with a
                // third-party address the company email wins. For example, contact "a@x" and
                // company "b@y" give "a@x", or "b@y" when a third party is set.
                string strEmailOntvanger = "";
                if (!string.IsNullOrEmpty(ClsPMDocMaker.doc_strCPEMail))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strCPEMail;
                }
                if (string.IsNullOrEmpty(strEmailOntvanger) && !string.IsNullOrEmpty(ClsPMDocMaker.doc_strEMailBedrijf))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strEMailBedrijf;
                }
                if (doc_iRelatieID_DerdenAdres != 0 && !string.IsNullOrEmpty(ClsPMDocMaker.doc_strEMailBedrijf))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strEMailBedrijf;
                }
                if (strEmailOntvanger != "")
                {
                    // An empty result means the email could not be created. The original is
                    // deleted either way, so the user must generate again.
                    doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.ConvertWordToEmail(doc_sNieuweDocument_VolledigeNaam, ClsPMDocMaker.doc_sAfzenderEMail, strEmailOntvanger, txtOnderwerp.Text);
                    if (System.IO.File.Exists(strOrigNieuweDocument_VolledigeNaam))
                    {
                        System.IO.File.Delete(strOrigNieuweDocument_VolledigeNaam);
                    }
                    if (doc_sNieuweDocument_VolledigeNaam == "")
                    {
                        btnRegistreer.IsEnabled = false;
                        btnRegistreerDR.IsEnabled = false;
                        btnNietRegistreren.IsEnabled = false;
                        borderWarning.Visibility = Visibility.Visible;
                        txtReady.Visibility = Visibility.Collapsed;
                        return;
                    }
                    boolIsSourceEmail = true;
                }
                else
                {
                    PMmisc.msgBoxInfo("De applicatie kon geen email-adres van de geadresseerde vinden. Controleer uw relatiegegevens s.v.p.");
                    btnRegistreer.IsEnabled = false;
                    btnRegistreerDR.IsEnabled = false;
                    btnNietRegistreren.IsEnabled = false;
                    borderWarning.Visibility = Visibility.Visible;
                    txtReady.Visibility = Visibility.Collapsed;
                    return;
                }
            }

            //***********************************
            // Attach PDF templates to mail if PDFattachment was selected

            if ((bool)optOpslaanAlsPDFattachment.IsChecked)
            {
                // Unlike the plain email option, a missing subject here also disables the save
                // paths.
                if (txtOnderwerp.Text == "")
                {
                    PMmisc.msgBoxInfo("U hebt geen onderwerp ingevuld. Bij een email is dit verplicht. Doe dit alsnog s.v.p.");
                    btnRegistreer.IsEnabled = false;
                    btnRegistreerDR.IsEnabled = false;
                    btnNietRegistreren.IsEnabled = false;
                    borderWarning.Visibility = Visibility.Visible;
                    txtReady.Visibility = Visibility.Collapsed;
                    return;
                }
                string strEmailOntvanger = "";
                if (!string.IsNullOrEmpty(ClsPMDocMaker.doc_strCPEMail))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strCPEMail;
                }
                if (string.IsNullOrEmpty(strEmailOntvanger) && !string.IsNullOrEmpty(ClsPMDocMaker.doc_strEMailBedrijf))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strEMailBedrijf;
                }
                if (doc_iRelatieID_DerdenAdres != 0 && !string.IsNullOrEmpty(ClsPMDocMaker.doc_strEMailBedrijf))
                {
                    strEmailOntvanger = ClsPMDocMaker.doc_strEMailBedrijf;
                }
                if (!string.IsNullOrEmpty(strEmailOntvanger))
                {
                    doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.ConvertWordToPDF(doc_sNieuweDocument_VolledigeNaam); // Eerst Convert to Pdf
                    if (System.IO.File.Exists(strOrigNieuweDocument_VolledigeNaam))
                    {
                        System.IO.File.Delete(strOrigNieuweDocument_VolledigeNaam);
                    }
                    strOrigNieuweDocument_VolledigeNaam = doc_sNieuweDocument_VolledigeNaam;

                    // An empty template path stops the flow with all save paths disabled.
                    string strOutlookMailTemplate = ClsPMDocMaker.GetOutlookTemplateFile();
                    if (strOutlookMailTemplate == "")
                    {
                        btnRegistreer.IsEnabled = false;
                        btnRegistreerDR.IsEnabled = false;
                        btnNietRegistreren.IsEnabled = false;
                        borderWarning.Visibility = Visibility.Visible;
                        txtReady.Visibility = Visibility.Collapsed;
                        return;
                    }

                    // The returned mail file path replaces the PDF path for registration.
                    doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.AttachPDF_ToMail(strOutlookMailTemplate, doc_sNieuweDocument_VolledigeNaam, ClsPMDocMaker.doc_sAfzenderEMail, strEmailOntvanger, txtOnderwerp.Text); // Attach PDF document to template
                    if (System.IO.File.Exists(strOrigNieuweDocument_VolledigeNaam))
                    {
                        System.IO.File.Delete(strOrigNieuweDocument_VolledigeNaam);
                    }
                    boolIsSourceEmail = true;
                    if (doc_sNieuweDocument_VolledigeNaam == "")
                    {
                        btnRegistreer.IsEnabled = false;
                        btnRegistreerDR.IsEnabled = false;
                        btnNietRegistreren.IsEnabled = false;
                        borderWarning.Visibility = Visibility.Visible;
                        txtReady.Visibility = Visibility.Collapsed;
                        return;
                    }
                }
                else
                {
                    PMmisc.msgBoxInfo("De applicatie kon geen email-adres van de geadresseerde vinden. Controleer uw relatiegegevens s.v.p.");
                    btnRegistreer.IsEnabled = false;
                    btnRegistreerDR.IsEnabled = false;
                    btnNietRegistreren.IsEnabled = false;
                    borderWarning.Visibility = Visibility.Visible;
                    txtReady.Visibility = Visibility.Collapsed;
                    return;
                }
            }

            if (bRegistreerJN)
            {
                // An empty year code is passed to registration as 0.
                int intJaarCode = 0;
                if (ClsPMDocMaker.doc_sJaarCode != "")
                {
                    intJaarCode = Convert.ToInt32(ClsPMDocMaker.doc_sJaarCode);
                }

                //********************************
                // Required to put registration file outside DigiDossier
                bool wasDigiRecordEnabledBeforeOpeningRegistration = SettingAccessorExtensions.IsDigiRecordEnabled(ConfigService.Current.UserSettings);
                // When the digital record is not wanted, the user setting is switched off for the
                // duration of the dialog, so the registration file is stored outside it; the prior
                // state was captured just above.
                if ( !bOpslaanInDR )
                {
                    SettingAccessorExtensions.DisableDigiRecord(ConfigService.Current.UserSettings);
                }

                // Registers the file as outgoing post from the logged-in person (0 when there are
                // no credentials) to this relation and contact. The reserved post number and the
                // email flag are passed along.
                frmRegistratieControl frmRegistratieWin = new frmRegistratieControl
                {
                    pub_iDoorgegevenRelatieID = doc_iRelatieID,
                    pub_iDoorgegevenCPID = doc_iCPID,
                    pub_sDoorgegevenBestandspad = doc_sNieuweDocument_VolledigeNaam,
                    pub_sDoorgegevenOnderwerp = txtOnderwerp.Text,
                    pub_sDoorgegevenReferentietekst = txtReferentie.Text,
                    pub_bNieuwBestandStaatAlInDossierJN = false,
                    pub_dDoorgegevenRegistratieDatum = dpDocDatum.SelectedDate,
                    pub_bIsPostUitJN = true,
                    pub_sDoorgegevenReservedPoststuknummer = ClsPMDocMaker.doc_sReservedPoststuknummerUIT,
                    pub_dPostUitVerzendDatum = dpDocDatum.SelectedDate,
                    pub_iPostUitAfzenderPersoonID = ConfigService.Current.Credentials?.PersoonId ?? 0,
                    pub_iPostUitOntvangerRelatieID = doc_iRelatieID,
                    pub_iPostUitOntvangerCPID = doc_iCPID,
                    pub_bIsSourceEmailJN = boolIsSourceEmail,
                    pub_iDoorgegevenJaar = intJaarCode,
                    pub_bOverride_RecordFileDeleteSource = true
                };
                // Registration must produce a record file, and also a digital record entry when
                // requested.
                frmRegistratieWin.DocumentRegistration.RecordFile.IsRequired = true;
                if ( bOpslaanInDR )
                {
                    frmRegistratieWin.DocumentRegistration.DigiRecord.IsRequired = true;
                }

                frmRegistratieWin.ShowDialog();

                // Re-enables the setting only if it was on before and is now off, so a user who
                // had it off keeps it off.
                if ( wasDigiRecordEnabledBeforeOpeningRegistration &&
                    !SettingAccessorExtensions.IsDigiRecordEnabled(ConfigService.Current.UserSettings) )
                {
                    SettingAccessorExtensions.EnableDigiRecord(ConfigService.Current.UserSettings);
                }

                // An ID of 0 means the dialog produced no document; Window_Closing then also
                // releases the reserved post number.
                doc_iNieuweDocID = frmRegistratieWin.pub_iNieuweDocID;

                // The local file is deleted whether or not registration succeeded.
                if (System.IO.File.Exists(doc_sNieuweDocument_VolledigeNaam))
                {
                    System.IO.File.Delete(doc_sNieuweDocument_VolledigeNaam);
                }

                if (doc_iNieuweDocID != 0)
                {
                    if (bOpslaanInDR)
                    {
                        doc_boolDRregistratieJN = true;
                    }
                    // Success closes the window; doc_iNieuweDocID and doc_boolDRregistratieJN
                    // remain readable by the caller.
                    this.Close();
                }
                else
                {
                    btnRegistreer.IsEnabled = false;
                    btnRegistreerDR.IsEnabled = false;
                    btnNietRegistreren.IsEnabled = false;
                    borderWarning.Visibility = Visibility.Visible;
                    txtReady.Visibility = Visibility.Collapsed;
                    return;
                }
            }
            else // Word document openen
            {
                // Without registration, the file is opened through its shell association and the
                // window closes.
                Process proc = new Process();
                proc.StartInfo.FileName = doc_sNieuweDocument_VolledigeNaam;
                proc.Start();
                this.Close();
            }
        }

        /// <summary>
        /// Lets the user end stuck Word instances, which the generation error message recommends.
        /// </summary>
        private void cmdTaskMgr_Click(object sender, RoutedEventArgs e)
        {
            ClsDocManagement.OpenTaskManager();
        }

        /// <summary>
        /// Opens the release notes about template errors in the default browser.
        /// </summary>
        private void TextBlock_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // Open URL
            System.Diagnostics.Process.Start("https://www.vendor.example/nieuws/release-notes/662-foutmelding-sjablonen-docmaker-2");
        }

        /// <summary>
        /// Releases a reserved outgoing post number by deleting its tblPostUitgaand row when no
        /// document was registered. After a successful registration doc_iNieuweDocID is non-zero
        /// and the row stays.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (doc_iNieuweDocID == 0 && !string.IsNullOrEmpty(ClsPMDocMaker.doc_sReservedPoststuknummerUIT))
            {
                string strSQL = @"DELETE FROM tblPostUitgaand WHERE PostNummer = " + Convert.ToInt32(ClsPMDocMaker.doc_sReservedPoststuknummerUIT).ToString();
                PMdb.ExecSQL(strSQL);
            }
        }

        /// <summary>
        /// Opens the help page for generating single documents.
        /// </summary>
        private void frmHelp(object sender, RoutedEventArgs e)
        {
            PMmisc.PM_ShowHelp("https://help.vendor.example/pm-record/docmaker/handleiding-docmaker/enkelvoudige-documenten-genereren");
        }

        /// <summary>
        /// Opens the help video about the preview viewer; a start failure is reported rather than
        /// thrown.
        /// </summary>
        private void cmdHelpWPFviewer_Click(object sender, RoutedEventArgs e)
        {
            Process foundproc = new Process();
            foundproc.StartInfo.FileName = "https://www.youtube.com/watch?v=enr1v5-aA80";
            try
            {
                foundproc.Start();
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("Fout bij openen van bestand." + System.Environment.NewLine + System.Environment.NewLine + ".NET foutmelding: " + ex.Message, ex.Message);
                return;
            }
        }

        /// <summary>
        /// Closing goes through Window_Closing, so an unused reservation is still released.
        /// </summary>
        private void frmClose(object sender, RoutedEventArgs e)
        {
            this.Close();
        }
    }
}
