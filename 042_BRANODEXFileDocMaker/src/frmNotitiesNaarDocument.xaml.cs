/*
 * Turns one stored note into a generated document, previews it and lets the user register that
 * document. The caller sets doc_iNotitieID after constructing the window. The constructor builds
 * the registration view model, the database helper, a wait cursor and a progress box, while the
 * slow work waits for ContentRendered, when the window is already on screen. ContentRendered
 * queries the note, has ClsDocMakerCreate build the document and its preview, then copies the
 * note's relation and the new file path into the registration. Saving raises Saved, which reports
 * the document number and closes the window.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using BRANODEX.Configuration;
using BRANODEX.File.Registration;

namespace BRANODEX.File.DocMaker
{
    public partial class frmNotitiesNaarDocument : Window
    {
        /// <summary>
        /// Assigning swaps the DataContext and moves the Saved subscription from the old view model
        /// to the new one, so DocumentRegistration_Saved stays attached only to the current model
        /// and is never added twice.
        /// </summary>
        protected DocumentRegistrationViewModel DocumentRegistration
        {
            get { return DocumentRegistrationView.DataContext as DocumentRegistrationViewModel; }
            set
            {
                if (DocumentRegistrationView.DataContext != null && DocumentRegistrationView.DataContext is DocumentRegistrationViewModel)
                {
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Saved -= DocumentRegistration_Saved;
                }

                DocumentRegistrationView.DataContext = value;

                if (DocumentRegistrationView.DataContext != null && DocumentRegistrationView.DataContext is DocumentRegistrationViewModel)
                {
                    (DocumentRegistrationView.DataContext as DocumentRegistrationViewModel).Saved += DocumentRegistration_Saved;
                }
            }
        }

        private DataBase PMdb;
        private DataRow doc_dataRow;
        private int doc_iRelatieID;
        /// <summary>
        /// Id of the note to turn into a document. It is read only when the content renders, so the
        /// caller must set it between construction and showing the window.
        /// </summary>
        public int doc_iNotitieID;
        private Miscelaneous PMmisc = new Miscelaneous();

        private readonly ClsDocMakerCreate ClsPMDocMaker = new ClsDocMakerCreate();
        private frmInfoBox frm = new frmInfoBox();

        /// <summary>
        /// Path of the generated document, filled by GetNotitieGegevens and used both for the
        /// preview and as the registration's source path.
        /// </summary>
        private string doc_sNieuweDocument_VolledigeNaam = "";

        public frmNotitiesNaarDocument()
        {
            InitializeComponent();
            InitializeDocumentRegistration();
            PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);

            // The wait cursor and progress box stay up through the query, document build and
            // preview in Window_ContentRendered, which closes the box and restores the cursor in
            // both branches.
            this.Cursor = Cursors.Wait;
            Mouse.OverrideCursor = this.Cursor;

            frm.txtProcedureInfo.Text = "BRANODEX-DocMaker 2.0";
            frm.txtMsg.Text = "Bezig met verzamelen van gegevens, samenstellen van notitiedocument, creëren van preview. Een ogenblik geduld svp...";

            frm.Show();
            PMmisc.DoEvents();
        }

        private void Window_ContentRendered(object sender, EventArgs e)
        {
            GetNotitieGegevens();

            // The && means the preview is only tried when the note loaded; a result of -1 hides
            // the viewer, but registration still goes ahead.
            if (doc_dataRow != null && ClsPMDocMaker.PreviewWordDocument(doc_sNieuweDocument_VolledigeNaam, PreviewDocumentViewer) == -1)
            {
                PreviewDocumentViewer.Visibility = Visibility.Hidden;
            }

            if (doc_dataRow != null)
            {
                frm.txtMsg.Text = "Bezig met voorbereiden van registratievenster, vullen van dossiergegevens. Een ogenblik geduld svp...";
                PMmisc.DoEvents();
                InitializeNewDocumentRegistration();
                frm.Close();
            }
            else
            {
                // Without a note row there is nothing to register: the box is closed and the
                // cursor restored before the error message so it shows with a normal pointer, then
                // the window closes.
                frm.Close();
                this.Cursor = Cursors.Arrow;
                Mouse.OverrideCursor = null;

                PMmisc.msgBoxError("De module kan niet worden geopend." + Environment.NewLine + Environment.NewLine + "Er is een fout opgetreden bij het laden van het formulier!", null);
                this.Close();
            }

            this.Cursor = Cursors.Arrow;
            Mouse.OverrideCursor = null;
        }

        private void InitializeDocumentRegistration()
        {
            var db = ModelRegistratie.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

            DocumentRegistration = new DocumentRegistrationViewModel(db);
            // The path is locked because InitializeNewDocumentRegistration sets it to the
            // generated file.
            DocumentRegistration.Document.IsSourcePathReadOnly = true;

            this.SaveButton.Command = DocumentRegistration.SaveCommand;
        }

        private void InitializeNewDocumentRegistration()
        {
            DocumentRegistration.Document.RelationId = doc_iRelatieID;
            DocumentRegistration.Document.SourcePath = doc_sNieuweDocument_VolledigeNaam;
        }

        private void GetNotitieGegevens()
        {
            // One row per note: the INNER JOIN drops a note whose RelatieID has no tblNAW row,
            // while the LEFT JOINs keep it when type, priority, subject, status, staff or contact
            // person are missing, and the CASE expressions then give '-' instead of NULL. CONVERT
            // style 105 into char(10) gives dd-mm-yyyy text, and IsAfgehandeld 0 reads 'Nee',
            // anything else 'Ja'. The aliases become the row's field names handed to
            // CreateDefaultNotitieDocument.
            string sSql = " SELECT tblNotities.ID, tblNotities.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, tblNotities.Datum, " +
                            " tblNotitietypen.Naam AS Soort, CASE WHEN tblNotitieprioriteiten.ID IS NULL THEN '-' ELSE tblNotitieprioriteiten.Naam END AS Prioriteit,  " +
                            " CASE WHEN tblContactSoort.ContactSoortID IS NULL THEN '-' ELSE tblContactSoort.ContactSoort END AS Onderwerp, P1.PersoneelsId AS Van, P2.PersoneelsId AS Voor,  " +
                            " CASE WHEN P3.PersoonID IS NULL THEN '-' ELSE P3.PersoneelsId END AS CC1, CASE WHEN P4.PersoonID IS NULL THEN '-' ELSE P4.PersoneelsId END AS CC2, " +
                            " CASE WHEN tblPersonen.ID IS NULL THEN '-' ELSE tblPersonen.VolledigeNaam END AS ContactPersoon, " +
                            " tblNotities.Bericht AS Inhoud, Afhandeling, CASE WHEN Statussen.Statuscode IS NULL THEN '-' ELSE Statussen.Status END AS Actie, " +
                            " CASE WHEN Vervolgcontactdatum IS NULL THEN '-' ELSE CONVERT(char(10), Vervolgcontactdatum, 105) END AS Actiedatum, " +
                            " CASE WHEN IsAfgehandeld = 0 THEN 'Nee' ELSE 'Ja' END AS AfgehandeldJN, CASE WHEN Afgehandelddatum IS NULL THEN '-' ELSE CONVERT(char(10), Afgehandelddatum, 105) END AS Afgehandelddatum " +
                          " FROM tblNotities  " +
                          " INNER JOIN tblNAW ON tblNotities.RelatieID = tblNAW.RelatieID " +
                          " LEFT JOIN tblNotitietypen ON tblNotities.NotitietypeID = tblNotitietypen.ID  " +
                          " LEFT JOIN tblNotitieprioriteiten ON tblNotities.PrioriteitID = tblNotitieprioriteiten.ID  " +
                          " LEFT JOIN tblContactSoort ON tblNotities.ContactsoortID = tblContactSoort.ContactSoortID  " +
                          " LEFT JOIN Statussen ON tblNotities.VervolgcontactsoortID = Statussen.Statuscode  " +
                          " LEFT JOIN tblPersoneelEigen As P1 ON tblNotities.VanID = P1.PersoonID " +
                          " LEFT JOIN tblPersoneelEigen As P2 ON tblNotities.VoorID = P2.PersoonID "+
                          " LEFT JOIN tblPersoneelEigen As P3 ON tblNotities.CC1ID = P3.PersoonID " +
                          " LEFT JOIN tblPersoneelEigen As P4 ON tblNotities.CC2ID = P4.PersoonID "+
                          " LEFT JOIN tblRelatieContactpersonen ON tblNotities.ContactpersoonID = tblRelatieContactpersonen.ID " +
                          " LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID " +
                          " WHERE tblNotities.ID = " + doc_iNotitieID;

            this.doc_dataRow = PMdb.GetRecord(sSql);

            if (doc_dataRow != null)
            {
                // The relation id is kept for InitializeNewDocumentRegistration, and the
                // registration grid is only enabled once a note has loaded.
                doc_iRelatieID = Convert.ToInt32(doc_dataRow["RelatieID"]);
                this.DocumentRegistrationGrid.IsEnabled = true;

                doc_sNieuweDocument_VolledigeNaam = ClsPMDocMaker.CreateDefaultNotitieDocument(doc_dataRow, this.PreviewDocumentViewer);
                // An empty path back from CreateDefaultNotitieDocument closes the window.
                if (doc_sNieuweDocument_VolledigeNaam == "")
                {
                    this.Close();
                }
            }
        }

        private void DocumentRegistration_Saved(object sender, EventArgs eventArgs)
        {
            // The number is only reported when the saved document has an Id; the window closes
            // after every save either way.
            if (DocumentRegistration.Document.Id.HasValue)
            {
                PMmisc.msgBoxInfo(
                        string.Format("Document is gegenereerd, opgeslagen en geregistreerd! Het documentnummer = '{0}'.",
                        DocumentRegistration.Document.Id.Value),
                        MessageBoxButton.OK,
                        this);
            }

            this.Close();
        }

        private void HelpIconButton_Click(object sender, RoutedEventArgs e)
        {
            // The help popup opens at the mouse position and, with StaysOpen false, closes again
            // on a click outside it.
            this.popupInfo.Placement = PlacementMode.Mouse;
            this.popupInfo.IsOpen = true;
            this.popupInfo.StaysOpen = false;
        }

        private void CloseIconButton_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }
    }
}
