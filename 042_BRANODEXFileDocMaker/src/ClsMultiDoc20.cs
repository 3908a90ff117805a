/*
 * Generates a batch of documents from one Word template, one document per row of a DataTable, and
 * records the batch in two SQL tables. SQLScriptDocMakerBatchbeheer creates those tables when they
 * are absent and adds a later column. CreateMultiDocs writes to both tables, so it relies on that
 * schema being in place. CreateMultiDocs loads defaults into the shared ClsDocMakerCreate instance
 * and copies the caller's choices into its doc_ fields. It then inserts a parent row through
 * GetBatchbeheerParentID. For each row it sets the relation fields, fills and saves the document
 * through one Word instance as Word, PDF or a PDF attached to a mail file, and registers it with
 * VulBatchDocregistratie. State passes between these methods only through the fields of
 * clsPMDocMakerCreate, so each field must be set before the method that reads it runs.
 */
using Microsoft.Office.Interop.Word;
using BRANODEX.Configuration;
using BRANODEX.Controls;
using BRANODEX.File.Registration;
using System;
using System.Data;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.File.DocMaker
{
    public class ClsMultiDoc20
    {
        // DECLARATIONS
        // ============
        private readonly ClsDocMakerCreate clsPMDocMakerCreate = new ClsDocMakerCreate();
        /// <summary>
        /// Used only to check the sender account before a mail batch begins.
        /// </summary>
        private readonly ClsMail clsMail = new ClsMail();
        private readonly Miscelaneous PMmisc = new Miscelaneous();

        public ClsMultiDoc20()
        {

        }

        /// <summary>
        /// Only set when the batch tables are missing and have to be created.
        /// </summary>
        private bool BlnIsDBOwner { get; set; }

        /// <summary>
        /// Asks SQL Server whether the current login holds db_owner, over a new connection built
        /// from the configured ODBC string. Any failure, including a value that cannot be
        /// converted, is swallowed and leaves false. A failed check is therefore treated the same
        /// as "not owner".
        /// </summary>
        private bool BGetDBOwner()
        {
            bool retVal = false;
            try
            {
                DataBase PMdbCloneConn = new DataBase(ConfigService.Current.OdbcConnectionString);
                string sqlstring2 = " SELECT IS_ROLEMEMBER ('db_owner') AS VALUE";
                DataRow dataRow = PMdbCloneConn.GetRecord(sqlstring2);
                if (dataRow != null)
                {
                    retVal = Convert.ToBoolean(dataRow["VALUE"]);
                }
            }
            catch (Exception)
            {
            }
            return retVal;
        }

        /// <summary>
        /// Returns false only when tblDocMakerBatchBeheer is missing and the user is not db_owner;
        /// in every other case it returns true. Existence is judged by that one table, so when it
        /// exists the whole create block is skipped. The closing column check still runs each time,
        /// which makes the method safe to call repeatedly and lets it upgrade an older
        /// tblDocMakerBatchDocs.
        /// </summary>
        public bool SQLScriptDocMakerBatchbeheer(DataBase doc_PMdbCloneConn)
        {
            string sqlstring;

            if (!doc_PMdbCloneConn.TableExists("tblDocMakerBatchBeheer"))
            {
                BlnIsDBOwner = BGetDBOwner();
                if (!BlnIsDBOwner)
                {
                    return false;
                }

                // The parent table comes first because the child table's foreign key on BatchID
                // points at it.
                sqlstring = @"CREATE TABLE [dbo].[tblDocMakerBatchBeheer](
                            [ID][int] IDENTITY(1, 1) NOT NULL,
	                        [RegistrantID] [int] NOT NULL,
	                        [Mailbron] [nvarchar] (60) NULL,
	                        [MailbronID] [nvarchar] (60) NULL,
                            [Onderwerp] [nvarchar] (255) NULL,
	                        [Batchdatum] [datetime] NULL,
	                        [Afgehandelddatum] [datetime] NULL,
	                        [Type] [nvarchar] (60) NULL,
	                        [Referentie] [nvarchar] (1024) NULL,
                         CONSTRAINT[aaaaatblDocMakerBatchBeheer_PK] PRIMARY KEY CLUSTERED
                        (
                           [ID] ASC
                        )WITH(PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON[PRIMARY]
                        ) ON[PRIMARY]";

                doc_PMdbCloneConn.ExecSQL(sqlstring);

                // Both tables must exist before the foreign-key script runs.
                sqlstring = @"CREATE TABLE [dbo].[tblDocMakerBatchDocs](
	                        [ID] [int] IDENTITY(1,1) NOT NULL,
	                        [BatchID] [int] NOT NULL,
	                        [RelatieID] [int] NOT NULL,
	                        [DocID] [int] NULL,
	                        [CPID] [int] NULL,
	                        [Documentdatum] [datetime] NULL,
	                        [Verzenddatum] [datetime] NULL,
	                        [Bestandsnaam] [nvarchar](255) NULL,
	                        [Bestandspad] [nvarchar](500) NULL,
	                        [Trefwoorden] [nvarchar](500) NULL,
	                        [Toelichting] [nvarchar](900) NULL,
	                        [Jaarcode] [nvarchar](50) NULL,
                         CONSTRAINT [aaaaatblDocMakerBatchDocs_PK] PRIMARY KEY CLUSTERED 
                        (
	                        [ID] ASC
                        )WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]
                        ) ON [PRIMARY]";

                doc_PMdbCloneConn.ExecSQL(sqlstring);

                // Five constraints in one batch. After this, inserts into tblDocMakerBatchDocs
                // fail unless BatchID, RelatieID, CPID and DocID exist in their referenced tables;
                // NULL is allowed where the column is nullable. The RegistrantID of
                // tblDocMakerBatchBeheer must exist in tblPersoneelEigen.
                sqlstring = @"ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblDocMakerBatchBeheer] FOREIGN KEY([BatchID])
                            REFERENCES [dbo].[tblDocMakerBatchBeheer] ([ID])

                          ALTER TABLE [dbo].[tblDocMakerBatchBeheer]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchBeheer_tblPersoneelEigen] FOREIGN KEY([RegistrantID])
                            REFERENCES [dbo].[tblPersoneelEigen] ([PersoonID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblNAW] FOREIGN KEY([RelatieID])
                            REFERENCES [dbo].[tblNAW] ([RelatieID])

                          ALTER TABLE [dbo].[tblDocMakerBatchDocs]  WITH CHECK ADD  CONSTRAINT [FK_tblDocMakerBatchDocs_tblPersonen] FOREIGN KEY([CPID])
                            REFERENCES [dbo].[tblPersonen] ([ID])

                          ALTER TABLE[dbo].[tblDocMakerBatchDocs] WITH CHECK ADD CONSTRAINT[FK_tblDocMakerBatchDocs_tblDocs] FOREIGN KEY([DocID])
                            REFERENCES[dbo].[tblDocs] ([Doc_id])";

                doc_PMdbCloneConn.ExecSQL(sqlstring);

                // Nine nonclustered indexes, five on the parent table and four on the child table,
                // sent in one ExecSQL call.
                sqlstring = @"CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Batchdatum ON tblDocMakerBatchBeheer (Batchdatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Onderwerp ON tblDocMakerBatchBeheer (Onderwerp)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_RegistrantID ON tblDocMakerBatchBeheer (RegistrantID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_Afgehandelddatum ON tblDocMakerBatchBeheer (Afgehandelddatum)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchBeheer_MailbronID ON tblDocMakerBatchBeheer (MailbronID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_BatchID ON tblDocMakerBatchDocs (BatchID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_RelatieID ON tblDocMakerBatchDocs (RelatieID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_CPID ON tblDocMakerBatchDocs (CPID)

                            CREATE NONCLUSTERED INDEX IX_tblDocMakerBatchDocs_Documentdatum ON tblDocMakerBatchDocs (Documentdatum)";

                doc_PMdbCloneConn.ExecSQL(sqlstring);
            }

            // update SQLscript als benodigde velden nog ontbreken...
            if (doc_PMdbCloneConn.TableExists("tblDocMakerBatchDocs"))
            {
                // VulBatchDocregistratie always writes ReservedPoststuknummer, so this column must
                // exist before CreateMultiDocs inserts rows.
                if (!doc_PMdbCloneConn.ColumnExists("tblDocMakerBatchDocs", "ReservedPoststuknummer"))
                {
                    sqlstring = @"ALTER TABLE tblDocMakerBatchDocs ADD ReservedPoststuknummer [nvarchar](50) NULL";
                    doc_PMdbCloneConn.ExecSQL(sqlstring);
                }
            }

            return true;
        }

        
        /// <summary>
        /// Each row of dt needs Zoekcode, RelatieID and PersoonID. sOpslaanAls picks the output:
        /// ".pdf", ".pdfmail", or any other value for a Word file. An error inside the loop stops
        /// the batch. Files and registrations made so far, and the parent row, remain, and the
        /// closing info message appears on that path too.
        /// </summary>
        public void CreateMultiDocs(DataBase doc_PMdbCloneConn,
                                                DataTable dt,
                                                string sTargetDirectory,
                                                TreeViewItem SjabloonItem,
                                                string sBestandsnaam,
                                                string sJaarcode,
                                                DateTime dBriefDatum,
                                                string sOnderwerp,
                                                string sReferentie,
                                                string sTrefwoorden,
                                                string sToelichting,
                                                string sOpslaanAls,
                                                string sMailbron,
                                                string sMailbronID,
                                                int Jaar,
                                                bool bReservedPostuknummerJN
                                                )
        {
            string sOutlookTemplateFile = "";
            string sValidateEmail;
            int i = 0;
            string sDate;
            string sVerkorteDocExtensie;
            string sSoeDestFullFP;
            frmInfoBox frmInfoBox;
            int iBatchParent_ID;

            Microsoft.Office.Interop.Word.Application objWord = null;
            Microsoft.Office.Interop.Word.Document objDoc = null;

            DateTime dteDate = DateTime.Now;
            // One timestamp per call, shared by every file in the batch. The per-row counter
            // appended later keeps the names unique within the batch.
            sDate = dteDate.ToString("yyyyMMdd_HH-mm-ss");

            // haal de meest recente waarden op
            clsPMDocMakerCreate.GetDefaultValuesFromDocMakerRegistry();
            // vul de default 'afzenderinformatie'
            clsPMDocMakerCreate.GetPersoneelsGegevens(0, false);
            // haal gegevens van de afzender op
            clsPMDocMakerCreate.GetAfzenderFunctieGegevens();

            // gebruikte sjabloonextensie
            string sTemplateExtensie = Path.GetExtension(SjabloonItem.Tag.ToString());
            // bepaal extensie document
            if (sTemplateExtensie == ".dot")
            { if (clsPMDocMakerCreate.doc_sBestandsExtensie == ".doc") { sVerkorteDocExtensie = ".doc"; } else { sVerkorteDocExtensie = ".docx"; } }
            else if (sTemplateExtensie == ".dotm")
            { sVerkorteDocExtensie = ".docm"; }
            else { sVerkorteDocExtensie = ".docx"; }
            // Extension rules above: a .dot template gives ".doc" only when the registry default
            // is ".doc", otherwise ".docx"; a .dotm gives ".docm"; any other template gives
            // ".docx". Choosing PDF then overrides all of these.
            if (sOpslaanAls == ".pdf")
            { sVerkorteDocExtensie = ".pdf"; }
            // The mail path checks the sender and the mail template before any database row or
            // Word instance exists. Failing either check returns quietly; the check itself has
            // already shown its own message.
            if (sOpslaanAls == ".pdfmail")
            {
                // check op uitgaande email
                if (!clsMail.CheckOutlookEmailAccountSender(clsPMDocMakerCreate.doc_sAfzenderEMail)) {return; }
                sVerkorteDocExtensie = ".pdf";
                // haal emailtemplate op
                sOutlookTemplateFile = clsPMDocMakerCreate.GetOutlookTemplateFile();
                if (sOutlookTemplateFile == "") { return; }
            }
            // machtig de kloon-connectie
            clsPMDocMakerCreate.doc_PMdbCloneConn = new DataBase(ConfigService.Current.OdbcConnectionString);
            // vul de velden met de geselecteerde waarden
            clsPMDocMakerCreate.doc_sJaarCode = sJaarcode;
            // These assignments come after the registry defaults are loaded, so the caller's
            // values win. GetBatchbeheerParentID and VulBatchDocregistratie read them back.
            clsPMDocMakerCreate.doc_dDatum = dBriefDatum;
            clsPMDocMakerCreate.doc_sOnderwerp = sOnderwerp;
            clsPMDocMakerCreate.doc_sReferentie = sReferentie;
            clsPMDocMakerCreate.doc_sTrefwoorden = sTrefwoorden;
            clsPMDocMakerCreate.doc_sToelichting = sToelichting;
            // voor versturen voortgangsbrief...
            clsPMDocMakerCreate.doc_strVoortgangWerkcode = ""; // eerst altijd leeg
            // The field is cleared first so an earlier call's value cannot carry over. A
            // "Voortgang" source must be at least 14 characters long with digits at positions 10
            // to 13, because those are parsed as the year. This runs outside the try, so an
            // exception here reaches the caller.
            if (sMailbron.Contains("Voortgang")) { clsPMDocMakerCreate.doc_strVoortgangWerkcode = sMailbronID; clsPMDocMakerCreate.doc_iVoortgangJaar = Convert.ToInt32(sMailbron.Substring(10, 4)); }
            // The maximum is Rows.Count + 1 so the last counter value stays inside the range.
            frmInfoBox = new frmInfoBox
            {
                txtProcedureInfo = { Text = "DocMaker 2.0" },
                prgBar = { Maximum = dt.Rows.Count + 1 },
                txtMsg = { Text = "Bezig met genereren en opslaan van documenten..." }
            };
            frmInfoBox.Show();
            PMmisc.DoEvents();

            // maak de 'parent' batchbeheer-registratie aan alvorens Worddocuments gegenereerd worden
            iBatchParent_ID = GetBatchbeheerParentID(doc_PMdbCloneConn, sOpslaanAls, sMailbron, sMailbronID);
            // An ID of 0 means the parent insert failed. The form is closed here because the
            // finally block below is not yet active, and Word is never started.
            if (iBatchParent_ID == 0)  { frmInfoBox.Close(); return; }

            // One Word instance serves the whole batch; the finally block quits and releases it.
            objWord = new Microsoft.Office.Interop.Word.Application();
            try
            {
                foreach(DataRow drRow in dt.Rows)
                {
                    // Maak een nieuw document aan
                    i++;
                    frmInfoBox.prgBar.Value = i;
                    PMmisc.DoEvents();
                    // maak document aan
                    objDoc = null;
                    // bepaal targetpad van het te genereren documenten
                    sSoeDestFullFP = ConfigService.Current.DigitaalDossier + "\\" + drRow["Zoekcode"].ToString() + "\\" + sTargetDirectory;
                    // Only the first pass actually strips something; later passes see a name
                    // without an extension. For "brief.docx", the third row and PDF output, the
                    // path becomes DigitaalDossier\Zoekcode\sTargetDirectory\brief_<sDate>_3.pdf.
                    sBestandsnaam = Path.GetFileNameWithoutExtension(sBestandsnaam);
                    // maak de filepath van het opsturen document aan
                    sSoeDestFullFP = sSoeDestFullFP + "\\" + sBestandsnaam + "_" + sDate + "_" + i + sVerkorteDocExtensie;

                    // ======================================================================================
                    // ga het document aanmaken op basis van het sjabloon
                    // ======================================================================================
                    objDoc = objWord.Documents.Add(SjabloonItem.Tag.ToString());
                    // vul de IDs van de relatie en de contactpersoon
                    clsPMDocMakerCreate.doc_iRelatieID = Convert.ToInt32(drRow["RelatieID"]);
                    // Both IDs are set before VulDocVariabelen, which runs per row on the shared
                    // instance. A DBNull in either column makes Convert.ToInt32 throw and ends the
                    // batch in the catch block.
                    clsPMDocMakerCreate.doc_iCPID = Convert.ToInt32(drRow["PersoonID"]);
                    // reserveer poststuknummer? Geldt normaliter 'OUT'.
                    if (bReservedPostuknummerJN) { clsPMDocMakerCreate.doc_sReservedPoststuknummerUIT = clsPMDocMakerCreate.ReserveerPoststuknummerUit(); }
                    // ======== vul de variabelen ========
                    frmInfoBox.txtMsg.Text = "Document " + i + ": vullen van variabelen...";
                    PMmisc.DoEvents();
                    // Runs after the IDs and the optional reservation are set. VulDocumentVelden
                    // then writes into the newly created objDoc.
                    clsPMDocMakerCreate.VulDocVariabelen();
                    // ======== vul de veldwaarden ========
                    frmInfoBox.txtMsg.Text = "Document " + i + ": vullen van velden...";
                    PMmisc.DoEvents();
                    clsPMDocMakerCreate.VulDocumentVelden(objDoc);
                    // ======== sla het document op onder de gevraagde formaat ========
                    frmInfoBox.txtMsg.Text = "Document " + i + ": opslaan van bestand...";
                    PMmisc.DoEvents();
                    // Close uses wdDoNotSaveChanges in every branch, so the in-memory document
                    // built from the template is discarded after its one SaveAs.
                    if (sOpslaanAls == ".pdf")
                    {
                        // Exports the filled document as PDF to the computed path.
                        objDoc.SaveAs(sSoeDestFullFP, WdSaveFormat.wdFormatPDF);
                        objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                    }
                    else if (sOpslaanAls == ".pdfmail")
                    {
                        // bepaal filepath attach document
                        objDoc.SaveAs(sSoeDestFullFP, WdSaveFormat.wdFormatPDF);
                        // The recipient is the contact person's address when filled, otherwise the
                        // company address. With neither filled, the PDF stays on disk and is
                        // registered as a plain file.
                        objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                        // bepaal emailaddress Word -> onderdeel van addressblock
                        string sOutluk_sendTo = "";
                        // als secundair bekend, dan die gebruiken...
                        if (!string.IsNullOrEmpty(clsPMDocMakerCreate.doc_strCPEMail)) { sOutluk_sendTo = clsPMDocMakerCreate.doc_strCPEMail; }
                        // ......tenzij niet bekend, dan primair ophalen...
                        if (string.IsNullOrEmpty(sOutluk_sendTo)) { if (!string.IsNullOrEmpty(clsPMDocMakerCreate.doc_strEMailBedrijf)) { sOutluk_sendTo = clsPMDocMakerCreate.doc_strEMailBedrijf; } }
                        // kijk of er een emailadres is...
                        if (!string.IsNullOrEmpty(sOutluk_sendTo))
                        {
                            frmInfoBox.txtMsg.Text = "Document " + i + ": omzetten naar mail-attachment...";
                            PMmisc.DoEvents();
                            // en maak de mail aan op basis van het emailtemplate
                            sValidateEmail = clsPMDocMakerCreate.AttachPDF_ToMail(sOutlookTemplateFile, sSoeDestFullFP, clsPMDocMakerCreate.doc_sAfzenderEMail, sOutluk_sendTo, sOnderwerp);
                            // A non-empty result is taken as the path of the created mail file.
                            // The PDF is then deleted and the mail file is registered instead;
                            // SendToMails in ClsMail later opens that registered file as a
                            // template. An empty result leaves the PDF as the registered file.
                            if (sValidateEmail != "")
                            {
                                //erase the sSoeDestFullFP pdf file
                                if (System.IO.File.Exists(sSoeDestFullFP)) { System.IO.File.Delete(sSoeDestFullFP); }
                                // vul de var met de nieuwe filepath e-mail
                                sSoeDestFullFP = sValidateEmail;
                            }
                        }
                    }
                    else
                    {
                        // Word output is saved under the extension chosen from the template.
                        objDoc.SaveAs(sSoeDestFullFP);
                        objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                    }
                    // The Office stand-ins (no COM here) hand out plain objects, which ReleaseComObject rejects.
                    if (objDoc != null && Marshal.IsComObject(objDoc))
                    {
                        // Released per row, so each document's reference is freed before the next
                        // one is created.
                        Marshal.ReleaseComObject(objDoc);
                    }
                    // ======== vul de beheerregel over het gemaakte document in tblDocMakerBatchbeheer ========
                    frmInfoBox.txtMsg.Text = "Document " + i + ": vullen van batchregistratie...";
                    PMmisc.DoEvents();
                    // Registration comes last, so the stored path is the final file: a Word file,
                    // a PDF, or the mail file that replaced the PDF.
                    VulBatchDocregistratie(doc_PMdbCloneConn, iBatchParent_ID, sSoeDestFullFP);
                }
            }
            catch (Exception ex)
            {
                // After this message nothing more is processed; the rows and files already made
                // stay in place, which is why the text points the user to batch management.
                PMmisc.msgBoxError($"Er is een fout opgetreden bij het genereren van de documentenbatch!{Environment.NewLine}{Environment.NewLine}"
                    + $"Controleer de gegevens in batchbeheer en verwijder evt. 'foute' batchbestanden. "
                    + $"Indien dit vaker voorkomt, neem dan contact op met de systeembeheerder.{Environment.NewLine}{Environment.NewLine}"
                    + $"Foutmelding: {ex.Message}", "");
            }
            finally
            {
                // After an exception this still holds the document of the row that failed.
                if (objDoc != null && Marshal.IsComObject(objDoc))
                {
                    Marshal.ReleaseComObject(objDoc);
                }
                // Word afsluiten
                objWord.Quit();
                if (objWord != null && Marshal.IsComObject(objWord))
                {
                    Marshal.ReleaseComObject(objWord);
                }
                // The info message below follows on every path that reaches the try, including
                // after an error.
                frmInfoBox.Close();
                // geef nu aan dat de procedure is afgerond...
                PMmisc.msgBoxInfo("De procedure is afgerond. Ga naar 'Batchbeheer' om de documenten in de batch te bewerken, wijzigen, verwijderen, versturen en/of te registreren.");
            }
        }

        /// <summary>
        /// Maps the output choice to a label: any value containing ".doc" (".doc", ".docx",
        /// ".docm") becomes "Worddocument", ".pdfmail" becomes "Email" and ".pdf" becomes "Pdf".
        /// ".pdfmail" contains no ".doc", so the checks cannot clash. It returns the new row's ID,
        /// or 0 after showing the SQL error.
        /// </summary>
        private int GetBatchbeheerParentID(DataBase doc_PMdbCloneConn, string sType, string sMailbron, string sMailbronID)
        {
            // aanpassing voor weergave in grid batchbeheer
            if (sType.Contains(".doc")) { sType = "Worddocument"; }
            if (sType == ".pdfmail") { sType = "Email"; }
            if (sType == ".pdf") { sType = "Pdf"; }

            // Onderwerp and Referentie come from the shared instance, so this has to run after
            // CreateMultiDocs has copied them in. RegistrantID is the logged-in person, who must
            // exist in tblPersoneelEigen because of the foreign key.
            var htTable1 = new System.Collections.Hashtable
                {
                    { "Onderwerp", clsPMDocMakerCreate.doc_sOnderwerp },
                    { "Batchdatum",DateTime.Now},
                    { "Type", sType },
                    { "Referentie", clsPMDocMakerCreate.doc_sReferentie },
                    { "Mailbron", sMailbron }, { "MailbronID", sMailbronID },
                    { "RegistrantID",ConfigService.Current.Credentials.PersoonId}
                };
            int batch_parent = doc_PMdbCloneConn.InsertRecord("tblDocMakerBatchBeheer", htTable1);
            // Failure is judged from the connection's ErrorCount, not from the returned ID.
            if (doc_PMdbCloneConn.ErrorCount > 0)
            {
                string strErrText = doc_PMdbCloneConn.GetErrorText(1);
                PMmisc.msgBoxError($"Er is een fout opgetreden bij het wegschrijven naar SQL Server!{Environment.NewLine}{Environment.NewLine}"
                    + $"Batchbeheer kon geen parent-record genereren. Probeert u het nog een keer of neem contact op met de systeembeheerder."
                    + $"{Environment.NewLine}{Environment.NewLine}"
                    + $"SQL Server foutmelding: {strErrText}", "");

                return 0;
            }
            else { return batch_parent; }
        }

        /// <summary>
        /// Reads the per-row IDs, the date, keywords, notes, the Jaarcode and the reserved number
        /// from the shared instance, so it must run after they are set for the current row. The
        /// name and the directory are stored separately, with the directory passed through
        /// PMmisc.SStripFilePath. An insert error is shown but not thrown, so the batch loop
        /// continues with the next row.
        /// </summary>
        private void VulBatchDocregistratie(DataBase doc_PMdbCloneConn, int iBatchID, string sDocNaam)
        {
            var htTable1 = new System.Collections.Hashtable
                {
                    { "BatchID", iBatchID },
                    { "RelatieID", clsPMDocMakerCreate.doc_iRelatieID },
                    { "CPID", clsPMDocMakerCreate.doc_iCPID },
                    { "Documentdatum", clsPMDocMakerCreate.doc_dDatum },
                    { "Bestandsnaam", Path.GetFileName(sDocNaam) },
                    { "Bestandspad", PMmisc.SStripFilePath(Path.GetDirectoryName(sDocNaam)) },
                    { "Trefwoorden", clsPMDocMakerCreate.doc_sTrefwoorden },
                    { "Toelichting", clsPMDocMakerCreate.doc_sToelichting },
                    { "Jaarcode", clsPMDocMakerCreate.doc_sJaarCode },
                    { "ReservedPoststuknummer", clsPMDocMakerCreate.doc_sReservedPoststuknummerUIT }
                };

            // The returned ID is not needed here; only ErrorCount decides whether an error is
            // shown.
            doc_PMdbCloneConn.InsertRecord("tblDocMakerBatchDocs", htTable1);
            if (doc_PMdbCloneConn.ErrorCount > 0)
            {
                string strErrText = doc_PMdbCloneConn.GetErrorText(1);
                PMmisc.msgBoxError($"Er is een fout opgetreden bij het wegschrijven naar SQL Server!{Environment.NewLine}{Environment.NewLine}"
                    + $"Batchbeheer kon geen documenten-record genereren. Neem contact op met de systeembeheerder."
                    + $"{Environment.NewLine}{Environment.NewLine}"
                    + $"SQL Server foutmelding: {strErrText}", "");
            }
        }
    }
}
