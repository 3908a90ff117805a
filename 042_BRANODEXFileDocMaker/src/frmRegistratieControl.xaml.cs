/*
 * Hosts the document registration view model in a dialog that either edits an existing
 * registration or prefills a new one from values the caller puts in the public pub_ fields. The
 * caller sets those fields after construction. On ContentRendered, a positive
 * pub_iDoorgegevenDocID loads that document; otherwise InitializeNewRegistration copies the passed
 * path, relation, dates, mail details, year and texts into the view model. The Save and Cancel
 * buttons run the view model's commands, and its Saved and Canceled events close the window. Saved
 * also fills pub_iNieuweDocID and pub_bIsChanged for the caller to read afterwards, and Closing
 * detaches both handlers and disposes the view model.
 */
using System;
using System.IO;
using System.Windows;
using System.Windows.Controls;
using System.ComponentModel;
using BRANODEX.Configuration;
using BRANODEX.File.Registration;

namespace BRANODEX.File.DocMaker
{
    public partial class frmRegistratieControl : Window
    {
        // The title label is the header's content; a name given inside another XAML control's content does not register.
        private Label TitleLabel => (Label)DialogHeaderView.Content;

        /// <summary>
        /// Inputs set by the caller before the window renders. Zero, null or an empty string mostly
        /// mean 'not given' and leave the view model's own value in place, though the mail sender
        /// and recipient ids are copied even when zero. pub_iNieuweDocID and pub_bIsChanged are
        /// written back on save.
        /// </summary>
        public int pub_iDoorgegevenDocID;
        public int pub_iDoorgegevenRelatieID;
        public int pub_iDoorgegevenCPID;
        public int pub_iDoorgegevenJaar;
        public DateTime? pub_dDoorgegevenRegistratieDatum;
        public bool pub_bOverride_RecordFileDeleteSource;
        public bool pub_bIsSourceEmailJN;
        public bool pub_bNieuwBestandStaatAlInDossierJN;
        public bool pub_bIsPostInJN;
        public bool pub_bIsPostUitJN;
        public DateTime? pub_dPostInOntvangenDatum;
        public int pub_iPostInAfzenderRelatieID;
        public int pub_iPostInOntvangerPersoneelID;
        public DateTime? pub_dPostUitVerzendDatum;
        public int pub_iPostUitAfzenderPersoonID;
        public int pub_iPostUitOntvangerRelatieID;
        public int pub_iPostUitOntvangerCPID;
        public int pub_iNieuweDocID;
        public bool pub_bIsChanged;

        public string pub_sDoorgegevenBestandspad = "";
        public string pub_sDoorgegevenOnderwerp = "";
        public string pub_sDoorgegevenReferentietekst = "";
        public string pub_sDoorgegevenTrefwoorden = "";
        public string pub_sDoorgegevenToelichting = "";
        public string pub_sDoorgegevenReservedPoststuknummer = "";

        /// <summary>
        /// Both default to locked, so the caller has to clear them to let the user change a passed
        /// path or relation; the relation flag only applies when a relation id is given.
        /// </summary>
        public bool pub_bIsSourcePathReadOnly = true;
        public bool pub_bIsRelationReadOnly = true;
        Miscelaneous PMmisc = new Miscelaneous();
        /// <summary>
        /// Configured digital dossier root, used to tell whether a passed path already points
        /// inside it.
        /// </summary>
        private string SDigDos = ConfigService.Current.DigitaalDossier;

        public frmRegistratieControl()
        {
            InitializeComponent();
            this.InitializeDocumentRegistration();
        }

        public DocumentRegistrationViewModel DocumentRegistration
        {
            get { return DocumentRegistrationView.DataContext as DocumentRegistrationViewModel; }
            set { DocumentRegistrationView.DataContext = value; }
        }

        private void Window_ContentRendered(object sender, EventArgs eventArgs)
        {
            // A positive document id selects editing; zero or a negative id starts a new
            // registration.
            if (pub_iDoorgegevenDocID > 0)
            {
                InitializeExistingRegistration(pub_iDoorgegevenDocID);
            }
            else
            {
                InitializeNewRegistration();
            }
        }

        private void InitializeDocumentRegistration()
        {
            // Hooked here so that every way of closing, including Save, Cancel and the window's
            // own close box, reaches Window_Closing.
            this.Closing += Window_Closing;
            var db = ModelRegistratie.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);
            
            DocumentRegistration = new DocumentRegistrationViewModel(db);
            DocumentRegistration.Saved += DocumentRegistration_Saved;
            DocumentRegistration.Canceled += DocumentRegistration_Canceled;

            this.SaveButton.Command = DocumentRegistration.SaveCommand;
            this.CancelButton.Command = DocumentRegistration.CancelCommand;
        }

        private void InitializeExistingRegistration(int documentId)
        {
            this.Title = "Bestandsregistratie bewerken";
            this.TitleLabel.Content = "Geregistreerd bestand: raadplegen/bijwerken";

            // Loads the stored registration; none of the prefill fields are applied in this mode.
            DocumentRegistration.Document.LoadCommand.Execute(documentId);
        }

        private void InitializeNewRegistration()
        {
            this.Title = "Bestand registreren";
            this.TitleLabel.Content = "Bestand registreren";
            this.SaveButton.Content = "Registreren";

            var document = this.DocumentRegistration.Document;

            // This only ever turns the source-delete setting off; a false flag leaves the view
            // model's setting as it was.
            if (pub_bOverride_RecordFileDeleteSource)
            {
                this.DocumentRegistration.Settings.RecordFileDeleteSource = AllowExecute.No;
            }

            if (pub_sDoorgegevenBestandspad != "")
            {
                // A path that contains the dossier root or names an existing file is used as
                // given. Any other path goes through SCreateFullDirectoryPath first, so a name
                // that neither exists nor lies under the dossier root gets rewritten.
                if (!pub_sDoorgegevenBestandspad.Contains(SDigDos) && !System.IO.File.Exists(pub_sDoorgegevenBestandspad))
                {
                    pub_sDoorgegevenBestandspad = PMmisc.SCreateFullDirectoryPath(pub_sDoorgegevenBestandspad);
                }

                document.SourcePath = pub_sDoorgegevenBestandspad;
            }

            document.IsSourcePathReadOnly = pub_bIsSourcePathReadOnly;

            if (pub_dDoorgegevenRegistratieDatum.HasValue)
            {
                document.RegisteredOn = pub_dDoorgegevenRegistratieDatum.Value;
            }

            if (pub_iDoorgegevenRelatieID > 0)
            {
                document.RelationId = pub_iDoorgegevenRelatieID;
                document.IsRelationReadOnly = pub_bIsRelationReadOnly;

                // The contact person is only set inside the relation branch, so a contact id
                // without a relation id is ignored.
                if (pub_iDoorgegevenCPID > 0)
                {
                    document.PersonId = pub_iDoorgegevenCPID;
                }
            }

            // Incoming and outgoing mail exclude each other here: if both flags are set, only
            // incoming mail is prepared.
            if (pub_bIsPostInJN)
            {
                var mail = this.DocumentRegistration.MailRegistration.IncomingMail;

                mail.IsEnabled = true;

                if (pub_dPostInOntvangenDatum.HasValue)
                {
                    mail.ReceivedOn = pub_dPostInOntvangenDatum.Value;
                }

                // Incoming mail only switches to Email when flagged and otherwise keeps the view
                // model's flow, whereas outgoing mail always gets one of the two flows.
                if (pub_bIsSourceEmailJN)
                {
                    mail.Flow = MailFlow.Email;
                }

                mail.SenderRelationId = pub_iPostInAfzenderRelatieID;
                mail.RecipientEmployeeId = pub_iPostInOntvangerPersoneelID;
            }
            else if (pub_bIsPostUitJN)
            {
                var mail = this.DocumentRegistration.MailRegistration.OutgoingMail;

                mail.IsEnabled = true;

                // Loading the reserved mail number comes first so that its stored relation wins;
                // the passed relation only fills RelationId when the load left it empty.
                if (!string.IsNullOrEmpty(pub_sDoorgegevenReservedPoststuknummer))
                {
                    mail.LoadCommand.Execute(pub_sDoorgegevenReservedPoststuknummer);
                }

                if (!mail.RelationId.HasValue && pub_iDoorgegevenRelatieID != 0)
                {
                    mail.RelationId = pub_iDoorgegevenRelatieID;
                }

                if (pub_dPostUitVerzendDatum.HasValue)
                {
                    mail.SentOn = pub_dPostUitVerzendDatum.Value;
                }

                if (pub_bIsSourceEmailJN)
                {
                    mail.Flow = MailFlow.Email;
                }
                else
                {
                    mail.Flow = MailFlow.PostalMail;
                }

                mail.SenderEmployeeId = pub_iPostUitAfzenderPersoonID;
                mail.RecipientRelationId = pub_iPostUitOntvangerRelatieID;
                mail.RecipientPersonId = pub_iPostUitOntvangerCPID;
            }

            document.AuthorName = ConfigService.Current.Credentials.Gebruikersnaam;

            // The year code is text. A passed year of 0 or less falls back to today's year, so
            // with no year given the registration uses the current calendar year.
            if (pub_iDoorgegevenJaar > 0)
            {
                document.YearCode = pub_iDoorgegevenJaar.ToString();
            }
            else
            {
                document.YearCode = System.DateTime.Today.Year.ToString();
            }

            // Each text only overrides the view model's default when the caller passed a non-empty
            // value.
            if (!string.IsNullOrEmpty(pub_sDoorgegevenOnderwerp))
            {
                document.Subject = pub_sDoorgegevenOnderwerp;
            }

            if (!string.IsNullOrEmpty(pub_sDoorgegevenReferentietekst))
            {
                document.Reference = pub_sDoorgegevenReferentietekst;
            }

            if (!string.IsNullOrEmpty(pub_sDoorgegevenTrefwoorden))
            {
                document.Keywords = pub_sDoorgegevenTrefwoorden;
            }

            if (!string.IsNullOrEmpty(pub_sDoorgegevenToelichting))
            {
                document.Remarks = pub_sDoorgegevenToelichting;
            }
        }

        private void DocumentRegistration_Saved(object sender, EventArgs eventArgs)
        {
            if (DocumentRegistration.Document.Id.HasValue)
            {
                // An id that differs from the passed one marks a new registration, which is
                // announced and returned in pub_iNieuweDocID. Saving an existing document keeps
                // its id, shows no message and leaves pub_iNieuweDocID untouched.
                if (DocumentRegistration.Document.Id != pub_iDoorgegevenDocID)
                {
                    PMmisc.msgBoxInfo(
                        string.Format("Document is gegenereerd, opgeslagen en geregistreerd! Het documentnummer = '{0}'.",
                        DocumentRegistration.Document.Id),
                        MessageBoxButton.OK,
                        this);

                    pub_iNieuweDocID = DocumentRegistration.Document.Id.Value;
                }
            }

            // Set after every save, whether new or edited, so the caller can tell a save from a
            // cancel or a plain close.
            this.pub_bIsChanged = true;
            this.Close();
        }

        private void DocumentRegistration_Canceled(object sender, EventArgs eventArgs)
        {
            this.Close();
        }

        private void Window_Closing(object sender, CancelEventArgs eventArgs)
        {
            // Detaches the handlers added in InitializeDocumentRegistration and disposes the view
            // model; DocumentRegistration must not be used after this.
            DocumentRegistration.Saved -= DocumentRegistration_Saved;
            DocumentRegistration.Canceled -= DocumentRegistration_Canceled;
            DocumentRegistration.Dispose();
        }
    }
}
