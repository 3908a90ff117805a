/*
 * Registers a batch of documents in one go. The caller fills pub_dtDocs and the other pub_ fields
 * before the window renders. On ContentRendered, ConvertImportedDatatable copies the caller's rows
 * into virtualPMdt, which has a fixed schema, matching source columns by substrings of their
 * names; every later step reads only virtualPMdt. The register button inserts a tblDocs record for
 * each row whose file exists, then optionally writes or updates an incoming or outgoing post
 * record linked to it. pub_bBlokkeerMetaInvoerJN decides whether metadata comes from each imported
 * row or from the single set of form fields applied to all rows.
 */
using System;
using System.Collections;
using System.Data;
using System.Globalization;
using System.IO;
using System.Windows;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    public partial class frmMultiDocRegistratieControl
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private readonly ClsDocMakerGeneral clsDocManagement = new ClsDocMakerGeneral();
        /// <summary>
        /// Opened in the constructor with the configured ODBC connection string and used only by
        /// cmdRegistreren_Click for the inserts and the reserved-number update.
        /// </summary>
        private DataBase PMdb;
        /// <summary>
        /// Input table supplied by the caller. Its column names only need to contain the substrings
        /// tested in ConvertImportedDatatable. If it is null, the window closes during conversion.
        /// </summary>
        public DataTable pub_dtDocs;
        /// <summary>
        /// Internal working copy with fixed column names. ConvertImportedDatatable fills it, and
        /// the registration loop reads it row by row.
        /// </summary>
        private DataTable virtualPMdt = new DataTable();
        /// <summary>
        /// Overwritten for every file registered, so after a run it holds the date used for the
        /// last existing file.
        /// </summary>
        public DateTime pub_dRegistratieDatum = DateTime.Now;
        /// <summary>
        /// Prefill values for the form, applied in ContentRendered. An empty standard text leaves
        /// the remarks box untouched, and a year code is selected only if a combo item has exactly
        /// that text.
        /// </summary>
        public string pub_sStandaardtekst = "";
        public string pub_sOnderwerp = "";
        public string pub_sReferentie = "";
        public string pub_sJaarcode = "";
        public bool pub_bIsDocMakerBatchJN;
        /// <summary>
        /// Copied into RelatieID of every converted row, unless a source column whose name contains
        /// "relatieid" supplies a non-empty value.
        /// </summary>
        public int pub_iRelatieID;
        /// <summary>
        /// When true, metadata input is disabled and each row's own Onderwerp, Referentie,
        /// Trefwoorden, Toelichting and Jaarcode are registered instead of the form fields.
        /// </summary>
        public bool pub_bBlokkeerMetaInvoerJN;
        /// <summary>
        /// Set to true only after the registration loop has run through all rows. Cancelling leaves
        /// it unchanged.
        /// </summary>
        public bool pub_bSuccesvolJN;

        public frmMultiDocRegistratieControl()
        {
            InitializeComponent();
            // The year-code combo is filled before ContentRendered, which relies on its items to
            // select pub_sJaarcode.
            PMdb = new DataBase(BRANODEX.Configuration.ConfigService.Current.OdbcConnectionString);
            clsDocManagement.VulComboJaarCode(cmbMetaJaarcodeDossier);
            // Columns added by name only are string columns. Imported text is copied into them as
            // is.
            virtualPMdt.Columns.Add("Bestandspad");
            virtualPMdt.Columns.Add("Bestandsnaam");
            virtualPMdt.Columns.Add("Onderwerp");
            virtualPMdt.Columns.Add("Referentie");
            virtualPMdt.Columns.Add("Trefwoorden");
            virtualPMdt.Columns.Add("Toelichting");
            virtualPMdt.Columns.Add("Jaarcode");
            virtualPMdt.Columns.Add("Type");
            virtualPMdt.Columns.Add("ReservedPoststuknummer");
            // Datum is typed DateTime. Conversion copies only values that already are DateTime
            // into it.
            DataColumn newDataColumn = new DataColumn("Datum");
            newDataColumn.DataType = Type.GetType("System.DateTime");
            virtualPMdt.Columns.Add(newDataColumn);
            newDataColumn = new DataColumn("RelatieID");
            newDataColumn.DataType = Type.GetType("System.Int32");
            // A default of 0 lets registration test CPID and MailcodeID against 0 to decide
            // whether to add link fields. It also keeps Convert.ToInt32 on RelatieID working when
            // no source column supplies one.
            newDataColumn.DefaultValue = 0;
            virtualPMdt.Columns.Add(newDataColumn);
            newDataColumn = new DataColumn("CPID");
            newDataColumn.DataType = Type.GetType("System.Int32");
            newDataColumn.DefaultValue = 0;
            virtualPMdt.Columns.Add(newDataColumn);
            newDataColumn = new DataColumn("PersoonID");
            newDataColumn.DataType = Type.GetType("System.Int32");
            // Rows without a person column default to the logged-in user's id.
            newDataColumn.DefaultValue = BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId;
            virtualPMdt.Columns.Add(newDataColumn);
            newDataColumn = new DataColumn("MailcodeID");
            newDataColumn.DataType = Type.GetType("System.Int32");
            newDataColumn.DefaultValue = 0;
            virtualPMdt.Columns.Add(newDataColumn);
        }

        /// <summary>
        /// Prepares the window once it is shown. It sets the info text and input locking according
        /// to pub_bBlokkeerMetaInvoerJN, converts the imported table, forces outgoing post if any
        /// row carries a reserved post number, and then applies the prefill values.
        /// </summary>
        private void frmMultiDocRegistratieControl_ContentRendered(object sender, EventArgs e)
        {
            if (pub_bBlokkeerMetaInvoerJN)
            {
                // In locked mode the shared metadata grid is disabled and the creation-date option
                // is forced, so the last-write option cannot be chosen.
                grdBlock.IsEnabled = false;
                grdBlock.Opacity = 0.5;
                optDateWrite.IsEnabled = false;
                optDateCreate.IsChecked = true;
                txtInfo.Text = "Metadata zijn reeds per document vastgelegd in batchbeheer; deze worden ongewijzigd overgenomen in de registraties." +
                    Environment.NewLine + "Let op: indien u bestanden in DigiRecord (online) wilt registreren kunt u dat NIET doen middels deze batch-registratie! Bestanden met bestemming DigiRecord dient u separaat te registreren door in de betreffende regel op het registreer-icoontje te klikken.";
            }
            else
            {
                txtInfo.Text = "Alle ongeregistreerde bestanden krijgen als onderwerp de naam van het betreffende bestand, tenzij u hieronder zelf een onderwerp invult (dit geldt dan voor álle registraties). Voer zelf evt. verdere metagegevens in; ook deze worden vastgelegd bij alle registraties!" +
                    Environment.NewLine + "Let op: indien u bestanden in DigiRecord (online) wilt registreren kunt u dat NIET doen middels deze batch-registratie! Bestanden met bestemming DigiRecord dient u separaat te registreren door in de betreffende regel op het registreer-icoontje te klikken.";
            }
            // Must run before the loop and the row count below, which both read virtualPMdt.
            ConvertImportedDatatable();
            // A single row with a reserved post number is enough to lock the form into outgoing
            // post for the whole batch, because that number can only be filled by updating an
            // outgoing post record.
            foreach (DataRow r in virtualPMdt.Rows)
            {
                if (!string.IsNullOrEmpty(r["ReservedPoststuknummer"].ToString()))
                {
                    chkPostIn.IsEnabled = false;
                    chkPostIn.Opacity = 0.5;
                    chkPostUit.IsChecked = true;
                    chkPostUit.IsHitTestVisible = false;
                    txtReservedPoststuknummerWarning.Visibility = Visibility.Visible;
                    // Calls the click handler directly with null arguments, which it does not
                    // read, so the same enable and disable logic runs as for a user click.
                    chkPopUpPostUit_Click(null, null);
                    break;
                }
            }
            // Also reached when conversion failed and cleared the rows, or when pub_dtDocs held no
            // rows.
            if (virtualPMdt.Rows.Count == 0)
            {
                PMmisc.msgBoxInfo("Er zijn geen te registreren documenten aangetroffen! Controleer uw gegevens.", MessageBoxButton.OK, this);
                Close();
            }
            txtAantallenInfo.Text = "Aantal ongeregistreerde bestanden in batch: " + virtualPMdt.Rows.Count;
            txtMetaOnderwerpDossier.Focus();
            if (pub_sStandaardtekst != "")
            {
                txtMetaOpmerkingenDossier.Text = pub_sStandaardtekst;
            }
            txtMetaOnderwerpDossier.Text = pub_sOnderwerp;
            txtMetaReferentieDossier.Text = pub_sReferentie;
            if (pub_sJaarcode != "")
            {
                foreach (System.Windows.Controls.ComboBoxItem x in cmbMetaJaarcodeDossier.Items)
                {
                    // Items are compared by their displayed text. For example, pub_sJaarcode
                    // "2023" selects the item whose Content is "2023", and no item is selected
                    // when nothing matches.
                    if (x.Content.ToString() == pub_sJaarcode)
                    {
                        cmbMetaJaarcodeDossier.SelectedItem = x;
                        break;
                    }
                }
            }
        }

        /// <summary>
        /// Opens the keyword picker modally and appends the chosen name to the keywords box with a
        /// separating space. The TrimStart removes that space when the box was empty, so "" becomes
        /// "bouw" instead of " bouw". Any exception while reading the picker's result is caught and
        /// ignored.
        /// </summary>
        private void imgZoekTrefwoorden_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            SelectTrefwoord trefwoord = new SelectTrefwoord();
            trefwoord.Topmost = true;
            trefwoord.ShowDialog();
            try
            {
                if (trefwoord.Trefwoord.Naam != "")
                {
                    txtMetaTrefwoordenDossier.Text += " " + trefwoord.Trefwoord.Naam;
                    txtMetaTrefwoordenDossier.Text = txtMetaTrefwoordenDossier.Text.TrimStart(Array.Empty<char>());
                }
                PMmisc.DoEvents();
            }
            catch (Exception ex)
            {

            }
        }

        private void chkPopUpPostIn_Click(object sender, RoutedEventArgs e)
        {
            // Incoming and outgoing are mutually exclusive. Checking incoming clears outgoing and
            // enables the handled checkbox.
            if (chkPostIn.IsChecked == true)
            {
                chkPostUit.IsChecked = false;
                chkPostAfgehandeldJN.IsEnabled = true;
            }
            // With neither box checked, the post panel is disabled and the handled flag is cleared
            // and disabled, so no stale handled value reaches a later registration.
            if (chkPostIn.IsChecked == false && chkPostUit.IsChecked == false)
            {
                stackPoststuk.IsEnabled = false;
                chkPostAfgehandeldJN.IsChecked = false;
                chkPostAfgehandeldJN.IsEnabled = false;
            }
            else
            {
                stackPoststuk.IsEnabled = true;
            }
        }

        /// <summary>
        /// Mirror of chkPopUpPostIn_Click with the roles of the two checkboxes swapped.
        /// ContentRendered also calls it to apply the forced outgoing state.
        /// </summary>
        private void chkPopUpPostUit_Click(object sender, RoutedEventArgs e)
        {
            if (chkPostUit.IsChecked == true)
            {
                chkPostIn.IsChecked = false;
                chkPostAfgehandeldJN.IsEnabled = true;
            }
            if (chkPostIn.IsChecked == false && chkPostUit.IsChecked == false)
            {
                stackPoststuk.IsEnabled = false;
                chkPostAfgehandeldJN.IsChecked = false;
                chkPostAfgehandeldJN.IsEnabled = false;
            }
            else
            {
                stackPoststuk.IsEnabled = true;
            }
        }

        //
        // PrivateMethods voor maken virtual PM_dataset en registreren
        //
        private void ConvertImportedDatatable()
        {
            // Builds one virtualPMdt row per pub_dtDocs row. Each source column name is lowercased
            // and tested against every substring rule below, so one column can feed several
            // targets. A later column also overwrites an earlier one for the same target. Empty
            // cells are skipped, so the column defaults set in the constructor remain.
            try
            {
                if (pub_dtDocs != null)
                {
                    foreach (DataRow r in pub_dtDocs.Rows)
                    {
                        DataRow newRow = virtualPMdt.NewRow();
                        newRow["RelatieID"] = pub_iRelatieID;
                        foreach (DataColumn c in pub_dtDocs.Columns)
                        {
                            // Only date-like columns count. For example, "Datum" or
                            // "Documentdatum" maps to Datum, while "RegistratieDatum" or
                            // "Verzenddatum" is excluded. Non-empty values that are not DateTime,
                            // such as date text, are ignored.
                            if ((c.ColumnName.ToLower().Contains("datum") && (!c.ColumnName.ToLower().Contains("afgehandeld") && !c.ColumnName.ToLower().Contains("verzend") && !c.ColumnName.ToLower().Contains("registratie") && !c.ColumnName.ToLower().Contains("batch") && !c.ColumnName.ToLower().Contains("wijzig"))))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    if (r[c.ColumnName ?? ""] is DateTime)
                                    {
                                        newRow["Datum"] = (DateTime)r[c.ColumnName ?? ""];
                                    }
                                }
                            }
                            // Any column name containing "naam" feeds Bestandsnaam. For example,
                            // "Bestandsnaam" matches, and so does any other column whose name
                            // contains that substring.
                            if ((c.ColumnName.ToLower().Contains("naam")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Bestandsnaam"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            // Any column name containing "pad", such as "Bestandspad", feeds
                            // Bestandspad.
                            if ((c.ColumnName.ToLower().Contains("pad")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Bestandspad"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            if ((c.ColumnName.ToLower().Contains("onderwerp")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Onderwerp"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            if ((c.ColumnName.ToLower().Contains("referentie")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Referentie"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            // A non-empty value here later forces outgoing post and selects an
                            // update of tblPostUitgaand instead of an insert.
                            if ((c.ColumnName.ToLower().Contains("reserved")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["ReservedPoststuknummer"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            if ((c.ColumnName.ToLower().Contains("tref")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Trefwoorden"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            // Both "toel" and "opm" map to Toelichting. If both kinds of column
                            // have values, the one that appears later in the column order wins.
                            if ((c.ColumnName.ToLower().Contains("toel") || c.ColumnName.ToLower().Contains("opm")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Toelichting"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            // Any name containing "jaar" matches, including names such as
                            // "Jaarcode".
                            if ((c.ColumnName.ToLower().Contains("jaar")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Jaarcode"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                            if ((c.ColumnName.ToLower().Contains("relatieid")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    // Convert.ToInt32 throws on non-numeric text. The surrounding
                                    // catch then ends the conversion, and rows added so far are
                                    // discarded.
                                    newRow["RelatieID"] = Convert.ToInt32(r[c.ColumnName ?? ""]);
                                }
                            }
                            // A matching but empty cell explicitly writes the current user's id,
                            // which is the same value as the column default.
                            if ((c.ColumnName.ToLower().Contains("persoon") || c.ColumnName.ToLower().Contains("importeur") || c.ColumnName.ToLower().Contains("registrant") || c.ColumnName.ToLower().Contains("auteur")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    // Convert.ToInt32 needs numeric content. A failure lands in
                                    // the catch below, which empties the table.
                                    newRow["PersoonID"] = Convert.ToInt32(r[c.ColumnName ?? ""]);
                                }
                                else
                                {
                                    newRow["PersoonID"] = BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId;
                                }
                            }
                            // The short substring "cp" matches any column name that contains it,
                            // not only a column called "CPID".
                            if ((c.ColumnName.ToLower().Contains("cp")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["CPID"] = Convert.ToInt32(r[c.ColumnName ?? ""]);
                                }
                            }
                            if ((c.ColumnName.ToLower().Contains("mailcode")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["MailcodeID"] = Convert.ToInt32(r[c.ColumnName ?? ""]);
                                }
                            }
                            // Type is read during registration only to choose between the E-mail
                            // and Bestand flags on outgoing post.
                            if ((c.ColumnName.ToLower().Contains("type")))
                            {
                                if (!string.IsNullOrEmpty(r[c.ColumnName ?? ""].ToString()))
                                {
                                    newRow["Type"] = r[c.ColumnName ?? ""].ToString();
                                }
                            }
                        }
                        virtualPMdt.Rows.Add(newRow);
                    }
                    // Marks all added rows as unchanged. Registration only reads the table and
                    // does not rely on row states.
                    virtualPMdt.AcceptChanges();
                }
                else
                {
                    // A missing input table closes the window before any registration can start.
                    Close();
                }
            }
            catch (Exception ex)
            {
                // With no rows left, ContentRendered reports that no documents were found and
                // closes the window.
                virtualPMdt.Rows.Clear();
            }
        }

        //
        // Registreren documenten
        private void cmdRegistreren_Click(object sender, RoutedEventArgs e)
        {
            // Registers every row in virtualPMdt. For each row it resolves the full file path,
            // skips files that do not exist, and chooses dates and metadata according to the
            // options and the locking mode. It inserts into tblDocs and, if that left no database
            // error, writes a post record linked through the returned id.
            if (virtualPMdt != null)
            {
                frmInfoBox dlg = new frmInfoBox();
                // The maximum is one above the row count, and the value only advances for files
                // that exist, so the bar never reaches its maximum.
                dlg.prgBar.Maximum = virtualPMdt.Rows.Count + 1;
                dlg.txtProcedureInfo.Text = "PM-DocMaker 2.0";
                // Counts only registered files, not processed rows.
                int i = 0;
                foreach (DataRow r in virtualPMdt.Rows)
                {
                    string path = r["Bestandspad"].ToString();
                    string file = r["Bestandsnaam"].ToString();

                    // Paths containing the configured digital dossier location are joined
                    // literally, for example "D:\dossier\A" and "brief.pdf" give
                    // "D:\dossier\A\brief.pdf". Other paths are built through
                    // PMmisc.SCreateFullFilePath.
                    string digiDossier = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier;
                    string fullFile = r["Bestandspad"].ToString() + "\\" + r["Bestandsnaam"].ToString();
                    if (!path.Contains(digiDossier))
                    {
                        fullFile = PMmisc.SCreateFullFilePath(path, file);
                    }
                    // Rows whose file is missing produce no records and no message.
                    if (System.IO.File.Exists(fullFile))
                    {
                        i++;
                        dlg.prgBar.Value = i;
                        dlg.txtMsg.Text = "Registreren van bestand '" + file + "'...";
                        // The progress box is shown without blocking, and DoEvents lets it repaint
                        // between the database calls.
                        dlg.Show();
                        PMmisc.DoEvents();
                        // The document date is today unless an option picks the file's creation
                        // time or last write time.
                        DateTime datum = DateTime.Today;
                        if (optDateCreate.IsChecked == true)
                        {
                            datum = System.IO.File.GetCreationTime(fullFile);
                        }
                        else if (optDateWrite.IsChecked == true)
                        {
                            datum = System.IO.File.GetLastWriteTime(fullFile);
                        }
                        pub_dRegistratieDatum = datum;
                        // The post date is today unless optDateFilePoststuk is checked, in which
                        // case it uses the document date chosen above.
                        DateTime datumPoststuk = DateTime.Today;
                        if (optDateFilePoststuk.IsChecked == true)
                        {
                            datumPoststuk = datum;
                        }

                        string meta_onderwerp;
                        string meta_referentie;
                        // In locked mode each row's own subject and reference are used. Empty
                        // values fall back to the file name without its extension, for example
                        // "offerte.docx" becomes "offerte".
                        if (pub_bBlokkeerMetaInvoerJN)
                        {
                            if (!string.IsNullOrEmpty(r["Onderwerp"].ToString()))
                            {
                                meta_onderwerp = r["Onderwerp"].ToString();
                            }
                            else
                            {
                                meta_onderwerp = Path.GetFileNameWithoutExtension(file);
                            }
                            // DataRow lookup by name falls back to a case-insensitive match, so
                            // "referentie" reads the Referentie column.
                            if (!string.IsNullOrEmpty(r["referentie"].ToString()))
                            {
                                meta_referentie = r["Referentie"].ToString();
                            }
                            else
                            {
                                meta_referentie = Path.GetFileNameWithoutExtension(file);
                            }
                        }
                        else
                        {
                            // In unlocked mode one form subject applies to all rows, or each file
                            // name is used when the subject is empty. The reference comes from the
                            // form and can stay empty.
                            if (string.IsNullOrEmpty(txtMetaOnderwerpDossier.Text))
                            {
                                meta_onderwerp = Path.GetFileNameWithoutExtension(file);
                            }
                            else
                            {
                                meta_onderwerp = txtMetaOnderwerpDossier.Text;
                            }
                            meta_referentie = txtMetaReferentieDossier.Text;
                        }
                        // Capitalises each word, for example "offerte nieuwbouw" becomes "Offerte
                        // Nieuwbouw". Words written entirely in capitals are left as they are.
                        meta_onderwerp = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(meta_onderwerp);
                        meta_referentie = CultureInfo.CurrentCulture.TextInfo.ToTitleCase(meta_referentie);

                        // The keys are the tblDocs column names passed to PMdb.InsertRecord.
                        Hashtable htValues = new Hashtable();
                        htValues.Add("Naam", file);
                        htValues.Add("Pad", PMmisc.SStripFilePath(path));
                        htValues.Add("DatumImport", datum);
                        htValues.Add("Ond", meta_onderwerp);
                        htValues.Add("Ref", meta_referentie);
                        htValues.Add("Rel_id", Convert.ToInt32(r["RelatieID"]));
                        // The same person id is stored as both registrant and importer.
                        htValues.Add("Registrant", Convert.ToInt32(r["PersoonID"]));
                        htValues.Add("Importeur", Convert.ToInt32(r["PersoonID"]));
                        // Link fields are added only for non-zero ids, so the 0 default means no
                        // link.
                        if (Convert.ToInt32(r["CPID"]) != 0)
                        {
                            htValues.Add("GekoppeldeCPID", Convert.ToInt32(r["CPID"]));
                        }
                        if (Convert.ToInt32(r["MailcodeID"]) != 0)
                        {
                            htValues.Add("GekoppeldeMailcode", Convert.ToInt32(r["MailcodeID"]));
                        }
                        if (pub_bBlokkeerMetaInvoerJN)
                        {
                            // The "as string ?? """ form turns DBNull from cells that were never
                            // filled into an empty string. The remarks are passed through
                            // LimitString with 899.
                            htValues.Add("Tref", r["Trefwoorden"] as string ?? "");
                            htValues.Add("Opm", clsDocManagement.LimitString(r["Toelichting"] as string ?? "", 899));
                            htValues.Add("Jaarcode", r["Jaarcode"] as string ?? "");
                        }
                        else
                        {
                            string jaarcode = "";
                            // Without a selected year code, an empty string is registered.
                            if (cmbMetaJaarcodeDossier.SelectedItem != null)
                            {
                                jaarcode = ((System.Windows.Controls.ComboBoxItem)cmbMetaJaarcodeDossier.SelectedItem).Content.ToString();
                            }
                            htValues.Add("Tref", txtMetaTrefwoordenDossier.Text);
                            htValues.Add("Opm", clsDocManagement.LimitString(txtMetaOpmerkingenDossier.Text, 899));
                            htValues.Add("Jaarcode", jaarcode);
                        }
                        // The returned id links any post record below to this document.
                        int gekoppeldeDocId = PMdb.InsertRecord("tblDocs", htValues);
                        // registratie postInkomend
                        if (PMdb.ErrorCount == 0)
                        {
                            if (chkPostIn.IsChecked == true)
                            {
                                // Incoming post: the relation is both sender (Van) and the party
                                // it concerns (Tbv), the row's person is the recipient (Voor), and
                                // the logged-in user is recorded as the one who booked it.
                                Hashtable htPostIn = new Hashtable();
                                htPostIn.Add("GekoppeldeDocID", gekoppeldeDocId);
                                htPostIn.Add("Datum", datumPoststuk);
                                htPostIn.Add("IngeboektDoor", BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId);
                                htPostIn.Add("Voor", Convert.ToInt32(r["PersoonID"]));
                                htPostIn.Add("Van", Convert.ToInt32(r["RelatieID"]));
                                htPostIn.Add("Tbv", Convert.ToInt32(r["RelatieID"]));

                                if (pub_bBlokkeerMetaInvoerJN)
                                {
                                    htPostIn.Add("Omschrijving", clsDocManagement.LimitString(r["Toelichting"] as string ?? "", 899));
                                }
                                else
                                {
                                    htPostIn.Add("Omschrijving", clsDocManagement.LimitString(txtMetaOpmerkingenDossier.Text, 899));
                                }
                                // The same true value is used for the Bestand flag and, when the
                                // handled box is checked, for Voldaan.
                                bool aanwezig = true;
                                htPostIn.Add("Bestand", aanwezig);
                                if (chkPostAfgehandeldJN.IsChecked == true)
                                {
                                    htPostIn.Add("Voldaan", aanwezig);
                                }
                                PMdb.InsertRecord("tblPostInkomend", htPostIn);
                            }
                            // registratie postUitgaand
                            if (chkPostUit.IsChecked == true)
                            {
                                // Outgoing post: the row's person is the sender, and the relation
                                // is recipient, the party it concerns and the dossier owner.
                                Hashtable htPostUit = new Hashtable();
                                htPostUit.Add("GekoppeldeDocID", gekoppeldeDocId);
                                htPostUit.Add("Datum", datumPoststuk);
                                htPostUit.Add("IngeboektDoor", BRANODEX.Configuration.ConfigService.Current.Credentials.PersoonId);
                                htPostUit.Add("Van", Convert.ToInt32(r["PersoonID"]));
                                htPostUit.Add("Aan", Convert.ToInt32(r["RelatieID"]));
                                htPostUit.Add("Tbv", Convert.ToInt32(r["RelatieID"]));
                                htPostUit.Add("DossierVan", Convert.ToInt32(r["RelatieID"]));
                                if (pub_bBlokkeerMetaInvoerJN)
                                {
                                    htPostUit.Add("Omschrijving", clsDocManagement.LimitString(r["Toelichting"] as string ?? "", 899));
                                }
                                else
                                {
                                    htPostUit.Add("Omschrijving", clsDocManagement.LimitString(txtMetaOpmerkingenDossier.Text, 899));
                                }
                                // A type containing "mail" sets the E-mail flag, for example
                                // "Outlook-mail". Any other type, such as "pdf", or an empty type
                                // sets Bestand.
                                if (!string.IsNullOrEmpty(r["Type"].ToString()))
                                {
                                    if (r["Type"].ToString().ToLower().Contains("mail"))
                                    {
                                        htPostUit.Add("E-mail", true);
                                    }
                                    else
                                    {
                                        htPostUit.Add("Bestand", true);
                                    }
                                }
                                else
                                {
                                    htPostUit.Add("Bestand", true);
                                }
                                if (chkPostAfgehandeldJN.IsChecked == true)
                                {
                                    htPostUit.Add("Check", true);
                                }
                                // A reserved number updates the existing tblPostUitgaand record
                                // with that PostNummer instead of inserting a new one.
                                // Convert.ToInt32 requires the reserved value to be numeric.
                                if (!string.IsNullOrEmpty(r["ReservedPoststuknummer"].ToString()))
                                {
                                    Hashtable htPostUitWhere = new Hashtable();
                                    htPostUitWhere.Add("PostNummer", Convert.ToInt32(r["ReservedPoststuknummer"]));
                                    PMdb.UpdateRecords("tblPostUitgaand", htPostUit, htPostUitWhere);
                                }
                                else
                                {
                                    PMdb.InsertRecord("tblPostUitgaand", htPostUit);
                                }
                            }
                        }
                    }
                }
                // Reached after the loop even when files were skipped, so the success flag and
                // message do not mean every row was registered.
                dlg.Close();
                pub_bSuccesvolJN = true;
                PMmisc.msgBoxInfo("Registraties zijn uitgevoerd!", MessageBoxButton.OK, this);
            }
            // Closes in every case, including when virtualPMdt is null and nothing was registered.
            Close();
        }

        /// <summary>
        /// Closes without registering. pub_bSuccesvolJN keeps whatever value it had.
        /// </summary>
        private void cmdAnnuleren_Click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
