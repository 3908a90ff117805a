/*
 * Finds files under a root folder that have no document registration yet, and returns them as a
 * DataTable of candidates to register. Dt_OngeregistreerdeBestanden drives the process. It first
 * loads a lower-cased path lookup of registered documents from tblDocs, then walks the folder
 * tree, adding a row for each file that is not in that lookup and belongs to a single tblNAW
 * relation. It then drops rows that tblDocMakerBatchDocs already holds and rewrites both date
 * columns. The database connection, the progress window and the lookup table are fields set by the
 * entry method, so the helper methods work only after it has set them.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX.Configuration;

namespace BRANODEX.File.DocMaker
{
    public class ClsFileSearch
    {
        /// <summary>
        /// Shared helper for dialogs, UI pumping and path building; its exact behaviour is defined
        /// elsewhere.
        /// </summary>
        readonly Miscelaneous PMmisc = new Miscelaneous();
        readonly ClsDocMakerGeneral clsdocmakergeneral = new ClsDocMakerGeneral();
        /// <summary>
        /// Root of the digital dossier, read once when the object is created; it is used both to
        /// tell full paths from bare names and to derive search codes.
        /// </summary>
        string SDigDos = ConfigService.Current.DigitaalDossier;
        DataBase PMdb;
        /// <summary>
        /// Result table, rebuilt on every search; the two date columns are typed DateTime, and
        /// every other column keeps the default string type.
        /// </summary>
        DataTable virtualPMdtOngeregistreerdeBestanden;
        /// <summary>
        /// Running counter for virtualID, reset to 0 per search, so IDs run 1, 2, 3 in the order
        /// files are found.
        /// </summary>
        int iVirtualIDOngeregistreerdeBestanden;
        /// <summary>
        /// Maps a lower-cased full file path to its tblDocs row; filled by
        /// VulHashTableBestandsregistraties and read during the folder walk.
        /// </summary>
        Hashtable priv_htTable;
        frmInfoBox frm;
        public Cursor Cursor { get; private set; }

        //Methods
        public DataTable Dt_OngeregistreerdeBestanden(string sRootFolder, string sZoekcode = "")
        {
            // Temp datatable voor bestanden
            virtualPMdtOngeregistreerdeBestanden = new DataTable();

            virtualPMdtOngeregistreerdeBestanden.Columns.Add("virtualID");
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("RelatieID");
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("DocumentPad");
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("DocumentNaam");
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("AanmaakDatumString");
            DataColumn dcColAanmaakDatum = new DataColumn("AanmaakDatum")
            {
                DataType = Type.GetType("System.DateTime")
            };
            virtualPMdtOngeregistreerdeBestanden.Columns.Add(dcColAanmaakDatum);
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("WijzigingsDatumString");
            DataColumn dcColWijzigingsDatum = new DataColumn("WijzigingsDatum")
            {
                DataType = Type.GetType("System.DateTime")
            };
            virtualPMdtOngeregistreerdeBestanden.Columns.Add(dcColWijzigingsDatum);
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("Zoekcode");
            virtualPMdtOngeregistreerdeBestanden.Columns.Add("Registreren");
            // Connection and progress window must exist before the fill methods run, because both
            // use PMdb and write to frm.txtMsg.
            PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);

            iVirtualIDOngeregistreerdeBestanden = 0;

            frm = new frmInfoBox();
            frm.txtProcedureInfo.Text = "De applicatie zoekt ongeregistreerde bestanden";
            frm.txtMsg.Text = "Initialiseren van zoekprocedure...";
            frm.cmdAnnuleren.Visibility = Visibility.Visible;
            frm.Show();
            PMmisc.DoEvents();

            // Order matters: the registration lookup must be complete before the walk compares
            // paths against it, and batch removal and date rewriting act on the finished table.
            VulHashTableBestandsregistraties(sZoekcode);
            VulVirtualPMdt_OngeregistreerdeBestanden(sRootFolder);
            // Verwijder bestanden uit de PMdt als die bestanden al in de batch zitten (bestaan pad en bestandsnaam)
            DeleteFilesFromDTwhenInBatchBeheer(virtualPMdtOngeregistreerdeBestanden);
            DatumwaardenUniekMaken(virtualPMdtOngeregistreerdeBestanden, "AanmaakDatum");
            DatumwaardenUniekMaken(virtualPMdtOngeregistreerdeBestanden, "WijzigingsDatum");
            frm.Close();
            return virtualPMdtOngeregistreerdeBestanden;
        }
        static string EscapeSql(string sWaarde)
        {
            return sWaarde?.Replace("'", "''");
        }
        bool VulHashTableBestandsregistraties(string sZoekcode = "")
        {
            string strSQL = "SELECT RelatieID, Zoekcode FROM tblNAW";
            // An empty search code loads every relation, while a non-empty one restricts the load
            // to that single Zoekcode.
            if (sZoekcode != "")
            {
                strSQL += " WHERE Zoekcode='" + EscapeSql(sZoekcode) + "'";
            }
            strSQL += " ORDER BY Zoekcode";

            DataTable policyTableBestandsregistraties = new DataTable();
            priv_htTable = new Hashtable();

            PMdb.GetData(strSQL, policyTableBestandsregistraties);

            foreach (DataRow drPolis in policyTableBestandsregistraties.Rows)
            {
                string sPath = PMmisc.SCreateFullDirectoryPath(drPolis["Zoekcode"].ToString());
                // Registrations are loaded only for relations whose folder exists on disk.
                if (Directory.Exists(sPath))
                {
                    strSQL = @"Select Doc_id,
                                     tblDocs.Naam AS DocumentNaam, 
                                     tblDocs.Pad AS DocumentPad,
                                     tblDocs.Pad + '\' + tblDocs.Naam AS DocumentFullPath
                                     FROM tblDocs
                                     WHERE Pad Is Not Null
                                     AND tblDocs.Rel_id=" + Convert.ToInt32(drPolis["RelatieID"]).ToString();

                    DataTable tmpdt_Registraties = new DataTable();
                    PMdb.GetData(strSQL, tmpdt_Registraties);

                    frm.txtMsg.Text = "Vullen van registratietabel van " + sPath + "...";
                    PMmisc.DoEvents();

                    foreach (DataRow drReg in tmpdt_Registraties.Rows)
                    {
                        string sFullPath = null;
                        // Lower-cased so the lookup matches the lower-cased paths probed during
                        // the walk.
                        sFullPath = drReg["DocumentFullPath"].ToString().ToLower();
                        // Constructie nodig aangezien DocumentFullPath een bestandsnaam of een volledig pad kan bevatten;
                        // zonder volledig pad maken we er een volledig pad van
                        if (!sFullPath.Contains(SDigDos))
                        {
                            string sDocPath = drReg["DocumentPad"].ToString();
                            string sDocNaam = drReg["DocumentNaam"].ToString();
                            sFullPath = PMmisc.SCreateFullFilePath(sDocPath, sDocNaam).ToLower();
                        }
                        if (!string.IsNullOrEmpty(sFullPath))
                        {
                            try
                            {
                                // Hashtable.Add throws on a duplicate key; the catch keeps the
                                // first row for a path and ignores later ones.
                                priv_htTable.Add(sFullPath, drReg);
                            }
                            catch
                            {
                                // do nothing (nonunieke sleutels hoeven niet mee)
                            }
                        }
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// Recursive depth-first walk; returns false if the user declines to continue after an
        /// over-long path, and a nested call's refusal ends every level. A folder that cannot be
        /// listed is skipped.
        /// </summary>
        bool VulVirtualPMdt_OngeregistreerdeBestanden(string Src)
        {
            string[] sListFilesDirectories;
            int iDocid;

            try
            {
                // A folder that cannot be listed makes this level return true, so the caller
                // simply moves on to its next entry.
                sListFilesDirectories = Directory.GetFileSystemEntries(Src);
            }
            catch
            {
                return true;
            }

            foreach (string sPath in sListFilesDirectories)
            {
                if (Directory.Exists(sPath))
                {
                    // Cancellation is checked only before descending into a subfolder, and it
                    // returns true. The caller's loop therefore goes on, and files at higher
                    // levels are still examined.
                    if (!frm.bInfoBoxProcedureCancel)
                    {

                        frm.txtMsg.Text = "Bezig met zoeken in map " + sPath + "...";
                        PMmisc.DoEvents();
                        // KAN ZOMAAR SNEL RECURSIEF GAAN
                        if (!VulVirtualPMdt_OngeregistreerdeBestanden(sPath))
                        {
                            // A false result from a nested level comes from the user answering No
                            // below, and it is passed straight up so the whole walk stops.
                            return false;
                        }
                    }
                    else
                    {
                        return true;
                    }
                }
                else
                {
                    // Tijdelijke bestanden uitfilteren
                    string sExt = Path.GetExtension(sPath).ToLower();
                    // The test looks for text inside the extension: ".tmp", ".exe", or any
                    // extension containing "temp" (for example ".temp") is skipped.
                    if (!sExt.Contains(".tmp") && !sExt.Contains("temp") && !sExt.Contains(".exe"))
                    {
                        // When the string returned by SStripFilePath for this path exceeds 255
                        // characters, the file is not recorded. Answering Yes skips only this
                        // file, while No ends the entire search.
                        if (PMmisc.SStripFilePath(sPath).Length > 255)
                        {
                            // The cursor is reset to an arrow so the user can answer the dialog
                            // normally.
                            Cursor = Cursors.Arrow;
                            Mouse.OverrideCursor = null;
                            if (PMmisc.msgBoxInfo("Bestand gevonden waarvan pad + bestandsnaam te veel tekens bevatten: " + Environment.NewLine + Environment.NewLine +
                                    sPath + Environment.NewLine + Environment.NewLine + "Dit bestand wordt NIET meegenomen in de procedure en kan NIET worden geregistreerd. " +
                                    "U wordt geadviseerd paden en bestandsnamen aan te passen." + Environment.NewLine + Environment.NewLine + "Wilt u doorgaan met zoeken naar ongeregistreerde bestanden?",
                                    MessageBoxButton.YesNo, null) == MessageBoxResult.No)
                            {
                                return false;
                            }
                        }
                        else
                        {
                            iDocid = 0;
                            string path = sPath;
                            path = path.ToLower(); // kleine letters, anders geen match met de registratietabel

                            try
                            {
                                if (priv_htTable.ContainsKey(path))
                                {
                                    // A non-zero Doc_id means the file is already registered. If
                                    // reading Doc_id fails, the catch skips the file entirely.
                                    iDocid = Convert.ToInt32(((DataRow)priv_htTable[path])["Doc_id"]);
                                }
                            }
                            catch
                            {
                                continue;
                            }

                            if (iDocid == 0)
                            {
                                string sRootDigDos = SDigDos;
                                // Normalizes the root to end in exactly one backslash. For
                                // example, "X:\Dos\\" becomes "X:\Dos\" and "X:\Dos" becomes
                                // "X:\Dos\".
                                if (sRootDigDos.Substring(sRootDigDos.Length - 2) == @"\\")
                                {
                                    sRootDigDos = sRootDigDos.Substring(0, sRootDigDos.Length - 1);
                                }
                                if (sRootDigDos.Substring(sRootDigDos.Length - 1) != @"\")
                                {
                                    sRootDigDos = sRootDigDos + @"\";
                                }
                                string sMap = Path.GetDirectoryName(sPath);
                                string sBestandsnaam = Path.GetFileName(sPath);

                                if (iDocid == 0)
                                {
                                    // Files anywhere under the root's Personeel folder, and file
                                    // names starting with "~", are never offered.
                                    if (!sMap.Contains(sRootDigDos + "Personeel"))
                                    {
                                        if (!sBestandsnaam.StartsWith("~"))
                                        {
                                            // Search code is the first folder below the root. With
                                            // root "X:\Dos\" and sMap "X:\Dos\ABC\Brieven" the
                                            // removal gives "ABC\Brieven", the backslash sits at
                                            // index 3, and the code becomes "ABC". A file placed
                                            // directly in the root keeps "X:\Dos" unchanged and is
                                            // excluded by the ":" test.
                                            string sZoekcode = sMap.Replace(sRootDigDos, "");
                                            int index = sZoekcode.IndexOf(@"\");
                                            if (index > 1)
                                            {
                                                sZoekcode = sZoekcode.Substring(0, index);
                                            }
                                            // A row is added only when exactly one tblNAW record
                                            // has this search code.
                                            if (!sZoekcode.Contains(":") && PMdb.GetCount("tblNAW", "Zoekcode='" + EscapeSql(sZoekcode) + "'") == 1)
                                            {
                                                int iRelID = Convert.ToInt32(PMdb.GetValue("RelatieID", "tblNAW", "Zoekcode='" + EscapeSql(sZoekcode) + "'"));

                                                DataRow Dr = virtualPMdtOngeregistreerdeBestanden.NewRow();
                                                iVirtualIDOngeregistreerdeBestanden += 1;
                                                Dr["virtualID"] = iVirtualIDOngeregistreerdeBestanden;
                                                Dr["DocumentPad"] = sMap;
                                                Dr["DocumentNaam"] = sBestandsnaam;
                                                DateTime aDatum = System.IO.File.GetLastWriteTime(sPath);
                                                Dr["WijzigingsDatum"] = aDatum;
                                                Dr["WijzigingsDatumString"] = String.Format("{0:dd-MM-yyyy}", aDatum);
                                                aDatum = System.IO.File.GetCreationTime(sPath);
                                                Dr["AanmaakDatum"] = aDatum;
                                                Dr["AanmaakDatumString"] = String.Format("{0:dd-MM-yyyy}", aDatum);
                                                Dr["Zoekcode"] = sZoekcode;
                                                Dr["RelatieID"] = iRelID;
                                                // Stored as the string "True" because the column is
                                                // string-typed, which marks the file as selected for
                                                // registration by default.
                                                Dr["Registreren"] = "True";
                                                virtualPMdtOngeregistreerdeBestanden.Rows.Add(Dr);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            return true;
        }
        /// <summary>
        /// Keeps each row's calendar date but replaces its time of day with the current time plus i
        /// seconds. With three rows at 10:00:00, the times become 10:00:01, 10:00:02 and 10:00:03,
        /// so every row in one call gets a distinct time. An exception ends the loop silently, and
        /// rows already changed stay changed.
        /// </summary>
        void DatumwaardenUniekMaken(DataTable dt, string sDatumveldNaam)
        {
            int i = 0;
            try
            {
                foreach (DataRow dr in dt.Rows)
                {
                    DateTime aDatum = (DateTime)dr[sDatumveldNaam == null ? "" : sDatumveldNaam];
                    i += 1;
                    DateTime dteMoment = DateTime.Now.AddSeconds(i);
                    DateTime dteDatumTotaal = new DateTime(aDatum.Year, aDatum.Month, aDatum.Day, dteMoment.Hour, dteMoment.Minute, dteMoment.Second);
                    dr[sDatumveldNaam == null ? "" : sDatumveldNaam] = dteDatumTotaal;
                }
                dt.AcceptChanges();
            }
            catch (Exception)
            {

            }
        }
        void DeleteFilesFromDTwhenInBatchBeheer(DataTable dt)
        {
            try
            {
                // Select() returns a snapshot array, so rows can be marked deleted while the loop
                // runs. AcceptChanges afterwards then removes them from the table.
                foreach (DataRow row in dt.Select())
                {
                    string sPad = row["DocumentPad"].ToString();
                    string sInkPad = PMmisc.SStripFilePath(sPad);
                    string sBestandsnaam = row["DocumentNaam"].ToString();
                    // A row is dropped when the batch table holds the same file name together with
                    // the result of SStripFilePath applied to the row's folder.
                    if (PMdb.GetCount("tblDocMakerBatchDocs", "Bestandsnaam='" + EscapeSql(sBestandsnaam) + "' AND Bestandspad='" + EscapeSql(sInkPad) + "'") != 0)
                    {
                        row.Delete();
                    }
                }
                dt.AcceptChanges();
            }
            catch (Exception)
            {

            }
        }
        /// <summary>
        /// Counts every file under the root, subfolders included. Any exception, such as an
        /// unreadable subfolder, returns an empty string instead of a count.
        /// </summary>
        public string SGetDossierStatistieken(string sRootfolder)
        {
            try
            {
                int searchHIts;
                searchHIts = Directory.GetFiles(sRootfolder, "*.*", SearchOption.AllDirectories).Length;

                // Produces text such as "  - Aantal bestanden in digitaal dossier: 12".
                return "  - Aantal bestanden in digitaal dossier: " + searchHIts.ToString() + "";

            }
            catch (Exception)
            {
                return "";
            }
        }
    }
}
