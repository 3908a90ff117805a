using Microsoft.Office.Interop.Word;
using BRANODEX.Configuration;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Odbc;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Controls;
using System.Windows.Xps.Packaging;
using Outlook = Microsoft.Office.Interop.Outlook;

namespace BRANODEX.File.DocMaker
{
    /// <summary>
    /// The DocMaker document generator: reads the DocMaker settings (template location, formats), the relation,
    /// contact person and sender from the database, creates a Word document from a template and fills its
    /// fields, and turns documents into PDF or Outlook mail. A template refers to the values through DOCVARIABLE
    /// fields, e.g. { DOCVARIABLE BriefAanhef }; the names are those VulDocumentVelden sets.
    /// </summary>
    public class ClsDocMakerCreate
    {
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        private static readonly CultureInfo Dutch = CultureInfo.GetCultureInfo("nl-NL");

        // DocMaker settings
        public string doc_sDocMakerSjabloonLocatie = "";
        public string doc_sBestandsExtensie = ".docx";
        public string doc_sDateFormat = "d MMMM yyyy";
        public string doc_sGroetFormat = "Met vriendelijke groet,";
        public bool doc_bAfzenderInformeel;

        // what the document is about
        public DataBase doc_PMdbCloneConn;
        public int doc_iRelatieID, doc_iRelatieID_DerdenAdres, doc_iCPID, doc_iVoortgangJaar;
        public string doc_sJaarCode = "", doc_sOnderwerp = "", doc_sReferentie = "", doc_sTrefwoorden = "", doc_sToelichting = "";
        public DateTime doc_dDatum = DateTime.Now;
        public string doc_strVoortgangWerkcode = "", doc_sReservedPoststuknummerUIT = "", doc_strPostInNr = "", doc_strPostUitNr = "";

        // read from the database
        public string doc_strBedrijfsNaam = "", doc_strZoekcode = "", doc_strEMailBedrijf = "";
        public string doc_strAdresNaam = "", doc_strAdres = "", doc_strPostcode = "", doc_strPlaats = "", doc_strLand = "";
        public string doc_strCPNaam = "", doc_strCPEMail = "", doc_strAanhef = "";
        public int doc_iAfzenderID;
        public string doc_sAfzenderNaam = "", doc_sAfzenderEMail = "", doc_sAfzenderFunctie = "";

        #region Settings

        /// <summary>
        /// Reads the DocMaker settings (registry key of BRANODEX-Record); the template location falls back to the
        /// DocMaker path of the user's configuration.
        /// </summary>
        public void GetDefaultValuesFromDocMakerRegistry()
        {
            var settings = DocMakerSettingExtensions.GetDocMakerSettings();
            if (settings != null)
            {
                doc_sDocMakerSjabloonLocatie = settings.GetDocMakerSjablonenPad() ?? "";
                doc_sDateFormat = settings.GetDocMakerDateFormat(doc_sDateFormat) ?? doc_sDateFormat;
                doc_sGroetFormat = settings.GetDocMakerGroetFormat(doc_sGroetFormat) ?? doc_sGroetFormat;
                doc_bAfzenderInformeel = settings.GetDocMakerAfzenderInformeel();
                doc_sBestandsExtensie = settings.ValueOf("DocMakerBestandsExtensie", doc_sBestandsExtensie);
            }

            if (string.IsNullOrEmpty(doc_sDocMakerSjabloonLocatie))
            {
                doc_sDocMakerSjabloonLocatie = ConfigService.Current.DocmakerPath ?? "";
            }
        }

        /// <summary>
        /// The folder in which new documents are made before they are registered or opened.
        /// </summary>
        private static string GetWerkmap()
        {
            var path = Path.Combine(Path.GetTempPath(), "DocMaker");
            Directory.CreateDirectory(path);
            return path;
        }

        #endregion

        #region Database

        /// <summary>
        /// The first row of a parameterised query (ODBC "?" markers), or null when there is none.
        /// </summary>
        private DataRow GetRecord(string sql, params object[] values)
        {
            var connectionString = doc_PMdbCloneConn?.ConnectionString ?? ConfigService.Current.OdbcConnectionString;
            using (var connection = new OdbcConnection(connectionString))
            using (var command = new OdbcCommand(sql, connection))
            {
                foreach (var value in values)
                {
                    command.Parameters.AddWithValue("?", value ?? DBNull.Value);
                }

                var table = new DataTable();
                using (var adapter = new OdbcDataAdapter(command))
                {
                    adapter.Fill(table);
                }
                return table.Rows.Count == 0 ? null : table.Rows[0];
            }
        }

        private static string Text(DataRow row, string column)
        {
            return row == null || row[column] == DBNull.Value ? "" : Convert.ToString(row[column]).Trim();
        }

        /// <summary>
        /// The sender: the employee with this PersoonID, or the signed-in user when 0. bInformeel signs with the
        /// first name instead of the full name, as does the informal DocMaker setting.
        /// </summary>
        public void GetPersoneelsGegevens(int iPersoonID, bool bInformeel)
        {
            doc_iAfzenderID = iPersoonID != 0 ? iPersoonID : ConfigService.Current.Credentials?.PersoonId ?? 0;

            var row = GetRecord("SELECT NaamPersoneel, Voorletters, Tussenvoegsels, Achternaam, [E-mailadres] AS EMail, " +
                                "(SELECT Roepnaam FROM tblPersonen WHERE tblPersonen.ID = tblPersoneelEigen.PersoonID) AS Roepnaam " +
                                "FROM tblPersoneelEigen WHERE PersoonID = ?", doc_iAfzenderID);

            doc_sAfzenderEMail = Text(row, "EMail");
            doc_sAfzenderNaam = (bInformeel || doc_bAfzenderInformeel) && Text(row, "Roepnaam") != "" ? Text(row, "Roepnaam") : Text(row, "NaamPersoneel");
        }

        public void GetAfzenderFunctieGegevens()
        {
            var row = GetRecord("SELECT tblFuncties.Omschrijving FROM tblPersoneelEigen INNER JOIN tblFuncties ON tblPersoneelEigen.Functie = tblFuncties.FunctieID " +
                                "WHERE tblPersoneelEigen.PersoonID = ?", doc_iAfzenderID);
            doc_sAfzenderFunctie = Text(row, "Omschrijving");
        }

        /// <summary>
        /// The e-mail addresses of the relation and of the contact person.
        /// </summary>
        public void VulCPVariabelen()
        {
            var relatie = GetRecord("SELECT BedrijfsNaam, ZoekCode, [E-Mail] AS EMail FROM tblNAW WHERE RelatieID = ?", doc_iRelatieID);
            doc_strBedrijfsNaam = Text(relatie, "BedrijfsNaam");
            doc_strZoekcode = Text(relatie, "ZoekCode");
            doc_strEMailBedrijf = Text(relatie, "EMail");

            var persoon = doc_iCPID == 0 ? null : GetRecord("SELECT VolledigeNaam, Tussenvoegsels, Achternaam, IsVrouw, Email FROM tblPersonen WHERE ID = ?", doc_iCPID);
            doc_strCPNaam = Text(persoon, "VolledigeNaam");
            doc_strCPEMail = Text(persoon, "Email");

            if (persoon == null)
            {
                doc_strAanhef = "Geachte heer, mevrouw,";
            }
            else
            {
                var achternaam = (Text(persoon, "Tussenvoegsels") + " " + Text(persoon, "Achternaam")).Trim();
                achternaam = achternaam.Length == 0 ? achternaam : char.ToUpper(achternaam[0]) + achternaam.Substring(1);
                doc_strAanhef = (persoon["IsVrouw"] != DBNull.Value && Convert.ToBoolean(persoon["IsVrouw"]) ? "Geachte mevrouw " : "Geachte heer ") + achternaam + ",";
            }
        }

        /// <summary>
        /// Everything the fields show: the relation with its contact person, and the address of the relation the
        /// letter goes to (the third party when one was chosen, otherwise the relation itself; the postal address
        /// before the visiting address).
        /// </summary>
        public void VulDocVariabelen()
        {
            VulCPVariabelen();

            var adresRelatieID = doc_iRelatieID_DerdenAdres != 0 ? doc_iRelatieID_DerdenAdres : doc_iRelatieID;
            var adres = GetRecord("SELECT TOP 1 tblNAW.BedrijfsNaam, tblNAW.[E-Mail] AS EMail, tblAdressen.Straat, tblAdressen.Huisnummer, tblAdressen.Huisnummertoevoeging, " +
                                  "tblAdressen.Postcode, tblAdressen.Plaats, tblIsoLanden.Naam AS Land " +
                                  "FROM tblNAW LEFT JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID " +
                                  "LEFT JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " +
                                  "WHERE tblNAW.RelatieID = ? ORDER BY CASE tblRelatieAdressen.AdresTypeID WHEN 2 THEN 0 ELSE 1 END", adresRelatieID);

            doc_strAdresNaam = Text(adres, "BedrijfsNaam");
            doc_strAdres = (Text(adres, "Straat") + " " + Text(adres, "Huisnummer") + Text(adres, "Huisnummertoevoeging")).Trim();
            doc_strPostcode = Text(adres, "Postcode");
            doc_strPlaats = Text(adres, "Plaats");
            doc_strLand = Text(adres, "Land");

            // A letter to a third party goes to that relation's general address, not to the contact person.
            if (doc_iRelatieID_DerdenAdres != 0)
            {
                doc_strEMailBedrijf = Text(adres, "EMail");
                doc_strAanhef = "Geachte heer, mevrouw,";
            }
        }

        /// <summary>
        /// Reserves the next outgoing mail number for the relation; "" when the database refused it.
        /// </summary>
        public string ReserveerPoststuknummerUit()
        {
            var database = doc_PMdbCloneConn ?? new DataBase(ConfigService.Current.OdbcConnectionString);
            var htPostUit = new Hashtable
            {
                { "Datum", doc_dDatum },
                { "IngeboektDoor", ConfigService.Current.Credentials?.PersoonId ?? 0 },
                { "Van", doc_iAfzenderID != 0 ? doc_iAfzenderID : ConfigService.Current.Credentials?.PersoonId ?? 0 },
                { "Aan", doc_iRelatieID },
                { "Tbv", doc_iRelatieID },
                { "DossierVan", doc_iRelatieID },
                { "Omschrijving", doc_sOnderwerp ?? "" },
            };

            var postNummer = database.InsertRecord("tblPostUitgaand", htPostUit);
            if (postNummer <= 0)
            {
                PMmisc.msgBoxError("Er kon geen poststuknummer worden gereserveerd." + Environment.NewLine + Environment.NewLine + database.GetErrorText(1));
                return "";
            }

            return postNummer.ToString();
        }

        #endregion

        #region Word

        /// <summary>
        /// The values the fields of a DocMaker template can show, by DOCVARIABLE name.
        /// </summary>
        public IDictionary<string, string> GetDocumentVelden()
        {
            var tav = string.IsNullOrEmpty(doc_strCPNaam) || doc_iRelatieID_DerdenAdres != 0 ? "" : Environment.NewLine + "T.a.v. " + doc_strCPNaam;
            return new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
            {
                { "Datum", doc_dDatum.ToString(string.IsNullOrEmpty(doc_sDateFormat) ? "d MMMM yyyy" : doc_sDateFormat, Dutch) },
                { "Onderwerp", doc_sOnderwerp },
                { "Referentie", doc_sReferentie },
                { "Jaarcode", doc_sJaarCode },
                { "Trefwoorden", doc_sTrefwoorden },
                { "Toelichting", doc_sToelichting },
                { "Zoekcode", doc_strZoekcode },
                { "BedrijfsNaam", doc_strBedrijfsNaam },
                { "BedrijfsNaamTav", doc_strAdresNaam + tav },
                { "BriefAdres", doc_strAdres },
                { "BriefPostcode", doc_strPostcode },
                { "BriefPlaats", doc_strPlaats },
                { "BriefLand", doc_strLand },
                { "BriefAanhef", doc_strAanhef },
                { "EMailBedrijf", doc_strEMailBedrijf },
                { "Contactpersoon", doc_strCPNaam },
                { "EMailContactpersoon", doc_strCPEMail },
                { "AfzenderNaam", doc_sAfzenderNaam },
                { "AfzenderFunctie", doc_sAfzenderFunctie },
                { "AfzenderEMail", doc_sAfzenderEMail },
                { "Groet", doc_sGroetFormat },
                { "PoststuknummerUit", string.IsNullOrEmpty(doc_sReservedPoststuknummerUIT) ? doc_strPostUitNr : doc_sReservedPoststuknummerUIT },
                { "PoststuknummerIn", doc_strPostInNr },
                { "VoortgangWerkcode", doc_strVoortgangWerkcode },
                { "VoortgangJaar", doc_iVoortgangJaar == 0 ? "" : doc_iVoortgangJaar.ToString() },
            };
        }

        /// <summary>
        /// Puts the values into the document's variables and updates its fields, so the DOCVARIABLE fields show them.
        /// </summary>
        public void VulDocumentVelden(Document objDoc)
        {
            foreach (var veld in GetDocumentVelden())
            {
                var waarde = string.IsNullOrEmpty(veld.Value) ? " " : veld.Value;
                var variable = objDoc.Variables.Cast<Variable>().FirstOrDefault(v => string.Equals(v.Name, veld.Key, StringComparison.OrdinalIgnoreCase));
                if (variable != null)
                {
                    variable.Value = waarde;
                }
                else
                {
                    objDoc.Variables.Add(veld.Key, waarde);
                }
            }

            objDoc.Fields.Update();
        }

        /// <summary>
        /// The extension of a document made from a template: .docm for a macro template, the DocMaker choice for an
        /// old .dot, otherwise .docx.
        /// </summary>
        public string GetDocumentExtensie(string sSjabloon)
        {
            var sTemplateExtensie = Path.GetExtension(sSjabloon).ToLower();
            if (sTemplateExtensie == ".dot") { return doc_sBestandsExtensie == ".doc" ? ".doc" : ".docx"; }
            if (sTemplateExtensie == ".dotm") { return ".docm"; }
            return ".docx";
        }

        /// <summary>
        /// Creates the document from the template with its fields filled, saved in the DocMaker working folder.
        /// Reads the relation and sender from the database first.
        /// </summary>
        public string CreateDocumentFromTemplate(string sSjabloon)
        {
            GetPersoneelsGegevens(0, false);
            GetAfzenderFunctieGegevens();
            VulDocVariabelen();

            return MaakDocument(sSjabloon);
        }

        /// <summary>
        /// Makes the document from the values already read: Word opens the template, the fields are filled and
        /// the document is saved as [template]_[zoekcode]_[date][extension] in the working folder.
        /// </summary>
        public string MaakDocument(string sSjabloon)
        {
            var naam = Path.GetFileNameWithoutExtension(sSjabloon) + (string.IsNullOrEmpty(doc_strZoekcode) ? "" : "_" + doc_strZoekcode) +
                       "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + GetDocumentExtensie(sSjabloon);
            var sDocument = Path.Combine(GetWerkmap(), string.Concat(naam.Split(Path.GetInvalidFileNameChars())));

            var objWord = new Application();
            try
            {
                var objDoc = objWord.Documents.Add(sSjabloon);
                VulDocumentVelden(objDoc);
                objDoc.SaveAs(sDocument);
                objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
            }
            finally
            {
                objWord.Quit();
            }

            return sDocument;
        }

        /// <summary>
        /// Creates the document for the relation from the template (see CreateDocumentFromTemplate) and shows it
        /// in the viewer; with bOpenInWord Word opens it as well.
        /// </summary>
        public string CreateDocumentNameFromTemplate(string sSjabloon, DocumentViewer docViewer, bool bOpenInWord)
        {
            var sDocument = CreateDocumentFromTemplate(sSjabloon);

            if (docViewer != null && PreviewWordDocument(sDocument, docViewer) == -1)
            {
                docViewer.Document = null;
            }

            if (bOpenInWord)
            {
                new Application { Visible = true }.Documents.Open(sDocument);
            }

            return sDocument;
        }

        /// <summary>
        /// A document with the contents of a note (a row as frmNotitiesNaarDocument reads it), shown in the viewer.
        /// "" when it could not be made.
        /// </summary>
        public string CreateDefaultNotitieDocument(DataRow drNotitie, DocumentViewer docViewer)
        {
            try
            {
                var tekst = new StringBuilder();
                tekst.AppendLine("Notitie " + drNotitie["ID"] + " - " + drNotitie["BedrijfsNaam"] + " (" + drNotitie["Zoekcode"] + ")");
                tekst.AppendLine();
                foreach (var kolom in new[] { "Datum", "Soort", "Prioriteit", "Onderwerp", "Van", "Voor", "CC1", "CC2", "ContactPersoon", "Actie", "Actiedatum", "AfgehandeldJN", "Afgehandelddatum" })
                {
                    var waarde = drNotitie[kolom] is DateTime datum ? datum.ToString("dd-MM-yyyy", Dutch) : Convert.ToString(drNotitie[kolom]);
                    tekst.AppendLine(kolom + ": " + waarde);
                }
                tekst.AppendLine();
                tekst.AppendLine(Convert.ToString(drNotitie["Inhoud"]));
                tekst.AppendLine();
                tekst.AppendLine("Afhandeling:");
                tekst.AppendLine(Convert.ToString(drNotitie["Afhandeling"]));

                var sDocument = Path.Combine(GetWerkmap(), "Notitie_" + drNotitie["ID"] + "_" + DateTime.Now.ToString("yyyyMMdd_HHmmss") + ".docx");
                var objWord = new Application();
                try
                {
                    var objDoc = objWord.Documents.Add();
                    objDoc.Content.Text = tekst.ToString();
                    objDoc.SaveAs(sDocument);
                    objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                }
                finally
                {
                    objWord.Quit();
                }

                if (docViewer != null && PreviewWordDocument(sDocument, docViewer) == -1)
                {
                    docViewer.Document = null;
                }

                return sDocument;
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("Het notitiedocument kon niet worden gemaakt." + Environment.NewLine + Environment.NewLine + ex.Message, ex.ToString());
                return "";
            }
        }

        /// <summary>
        /// Shows the document in the viewer through an XPS copy made by Word; -1 when that failed.
        /// </summary>
        public int PreviewWordDocument(string sDocument, DocumentViewer docViewer)
        {
            var sXps = Path.Combine(GetWerkmap(), Guid.NewGuid().ToString("N") + ".xps");
            var objWord = new Application();
            try
            {
                var objDoc = Path.GetExtension(sDocument).ToLower().StartsWith(".dot") ? objWord.Documents.Add(sDocument) : objWord.Documents.Open(sDocument, ReadOnly: true);
                objDoc.SaveAs(sXps, WdSaveFormat.wdFormatXPS);
                objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);

                var xps = new XpsDocument(sXps, FileAccess.Read);
                docViewer.Document = xps.GetFixedDocumentSequence();
                return 0;
            }
            catch (Exception)
            {
                return -1;
            }
            finally
            {
                objWord.Quit();
            }
        }

        /// <summary>
        /// True (after telling the user) when the template is open elsewhere, e.g. being edited in Word.
        /// </summary>
        public bool DetectWord_OpenedTemplateInstances(string sSjabloon)
        {
            try
            {
                using (new FileStream(sSjabloon, FileMode.Open, FileAccess.Read, FileShare.None))
                {
                    return false;
                }
            }
            catch (IOException) when (System.IO.File.Exists(sSjabloon))
            {
                PMmisc.msgBoxInfo("Het sjabloon '" + Path.GetFileName(sSjabloon) + "' is geopend in MS-Word. Sluit het sjabloon eerst en kies het daarna opnieuw.");
                return true;
            }
        }

        /// <summary>
        /// The templates of a folder in the tree (Word templates only); the viewer is cleared.
        /// </summary>
        public TreeViewData TvSjablonenLocatie(string sLocatie, DocumentViewer docViewer, TreeView tvSjablonen)
        {
            if (docViewer != null)
            {
                docViewer.Document = null;
            }

            var tvd = new TreeViewData(tvSjablonen) { Filter = ".dot,.dotx,.dotm" };
            tvd.FillTree(sLocatie);
            return tvd;
        }

        /// <summary>
        /// Saves a Word document as PDF next to it; returns the PDF's path.
        /// </summary>
        public string ConvertWordToPDF(string sDocument)
        {
            var sPdf = Path.ChangeExtension(sDocument, ".pdf");
            var objWord = new Application();
            try
            {
                var objDoc = objWord.Documents.Open(sDocument);
                objDoc.SaveAs(sPdf, WdSaveFormat.wdFormatPDF);
                objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
            }
            finally
            {
                objWord.Quit();
            }

            return sPdf;
        }

        #endregion

        #region Outlook

        /// <summary>
        /// The Outlook template (.oft/.msg) for mails, chosen by the user in the template location; "" when none.
        /// </summary>
        public string GetOutlookTemplateFile()
        {
            using (var dialog = new System.Windows.Forms.OpenFileDialog
                   {
                       Title = "Kies het Outlook-sjabloon voor de e-mail",
                       Filter = "Outlook-sjablonen (*.oft;*.msg)|*.oft;*.msg",
                       InitialDirectory = Directory.Exists(doc_sDocMakerSjabloonLocatie) ? doc_sDocMakerSjabloonLocatie : ""
                   })
            {
                return dialog.ShowDialog() == System.Windows.Forms.DialogResult.OK ? dialog.FileName : "";
            }
        }

        /// <summary>
        /// True when every row of the batch (RelatieID, CPID) has a mail address, of the contact person or of the
        /// relation; otherwise the relations without one are listed and false is returned.
        /// </summary>
        public bool CheckEmailToExists(DataTable dtBatch)
        {
            var zonderAdres = new List<string>();
            foreach (DataRow row in dtBatch.Rows)
            {
                if (row.RowState == DataRowState.Deleted) continue;
                doc_iRelatieID = Convert.ToInt32(row["RelatieID"]);
                doc_iCPID = row["CPID"] == DBNull.Value ? 0 : Convert.ToInt32(row["CPID"]);
                VulCPVariabelen();
                if (string.IsNullOrEmpty(doc_strCPEMail) && string.IsNullOrEmpty(doc_strEMailBedrijf))
                {
                    zonderAdres.Add(doc_strZoekcode + " " + doc_strBedrijfsNaam);
                }
            }

            if (zonderAdres.Count == 0)
            {
                return true;
            }

            PMmisc.msgBoxError("Van de volgende relaties is geen e-mailadres bekend; vul dit eerst aan s.v.p." + Environment.NewLine + Environment.NewLine + string.Join(Environment.NewLine, zonderAdres.Distinct()));
            return false;
        }

        private static Outlook.Account GetAccount(Outlook.Application objOutlook, string sAfzender)
        {
            return objOutlook.Session.Accounts.Cast<Outlook.Account>().FirstOrDefault(account => string.Equals(account.SmtpAddress?.Trim(), sAfzender?.Trim(), StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// A mail with the text of the Word document, saved as .msg next to it; "" when it could not be made.
        /// </summary>
        public string ConvertWordToEmail(string sDocument, string sAfzender, string sOntvanger, string sOnderwerp)
        {
            try
            {
                string sTekst;
                var objWord = new Application();
                try
                {
                    var objDoc = objWord.Documents.Open(sDocument);
                    sTekst = objDoc.Content.Text;
                    objDoc.Close(WdSaveOptions.wdDoNotSaveChanges);
                }
                finally
                {
                    objWord.Quit();
                }

                var objOutlook = new Outlook.Application();
                var mail = (Outlook.MailItem)objOutlook.CreateItem(Outlook.OlItemType.olMailItem);
                return MaakMail(objOutlook, mail, Path.ChangeExtension(sDocument, ".msg"), sAfzender, sOntvanger, sOnderwerp, sTekst, null);
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("De e-mail kon niet worden gemaakt." + Environment.NewLine + Environment.NewLine + ex.Message, ex.ToString());
                return "";
            }
        }

        /// <summary>
        /// A mail from the Outlook template with the PDF attached, saved as .msg next to the PDF; "" when it could
        /// not be made.
        /// </summary>
        public string AttachPDF_ToMail(string sOutlookTemplate, string sPdf, string sAfzender, string sOntvanger, string sOnderwerp)
        {
            try
            {
                var objOutlook = new Outlook.Application();
                var mail = (Outlook.MailItem)objOutlook.CreateItemFromTemplate(sOutlookTemplate);
                return MaakMail(objOutlook, mail, Path.ChangeExtension(sPdf, ".msg"), sAfzender, sOntvanger, sOnderwerp, null, sPdf);
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("De PDF kon niet aan de e-mail worden toegevoegd." + Environment.NewLine + Environment.NewLine + ex.Message, ex.ToString());
                return "";
            }
        }

        private string MaakMail(Outlook.Application objOutlook, Outlook.MailItem mail, string sMsg, string sAfzender, string sOntvanger, string sOnderwerp, string sTekst, string sBijlage)
        {
            var account = GetAccount(objOutlook, sAfzender);
            if (account == null)
            {
                PMmisc.msgBoxError("Het e-mailadres van de afzender (" + sAfzender + ") is geen account in Outlook.");
                return "";
            }

            mail.SendUsingAccount = account;
            mail.To = sOntvanger;
            mail.Subject = sOnderwerp;
            if (sTekst != null)
            {
                mail.Body = sTekst;
            }

            if (sBijlage != null)
            {
                mail.Attachments.Add(sBijlage);
            }

            mail.SaveAs(sMsg, Outlook.OlSaveAsType.olMSG);
            return sMsg;
        }

        #endregion
    }
}
