/*
 * Opens documents from disk or from the online DigiRecord service and also holds small helpers for
 * deleting a document registration, picking folders, sizing folders and cleaning or formatting
 * text. The three OpenBestand overloads turn their input into one full path, comparing it against
 * the configured DigitaalDossier root, and then pass it to the private StartProcess, which checks
 * the file again and launches it. All members share two fields: PMmisc, used for message boxes and
 * path building, and SDigDos, the dossier root read once per instance. The methods do not depend
 * on each other's state, so they can be called in any order.
 */
using static BRANODEX.CompositeControls.Show;
using BRANODEX.Configuration;
using BRANODEX.File.DigiRecord;
using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Forms = System.Windows.Forms;


namespace BRANODEX.File.DocMaker
{
    public class ClsDocMakerGeneral
    {
        /// <summary>
        /// Helper used for every error and info box in this class and for rebuilding paths that lie
        /// outside the dossier root.
        /// </summary>
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        /// <summary>
        /// Read once when the instance is created, so this instance does not see later
        /// configuration changes. It is only used as a substring test, so any path containing this
        /// text anywhere counts as being inside the dossier.
        /// </summary>
        private readonly string SDigDos = BRANODEX.Configuration.ConfigService.Current.DigitaalDossier;

        #region OpenBestand

        /// <summary>
        /// Takes a complete file name. If it lies outside the dossier root, it is split into
        /// directory and name and rebuilt through SCreateFullFilePath; otherwise it is used
        /// unchanged. A missing file shows an error and launches nothing.
        /// </summary>
        public void OpenBestand(string sFileName) //using completefilename
        {
            if (!sFileName.Contains(SDigDos))
            {
                string sPath = Path.GetDirectoryName(sFileName);
                string sFile = Path.GetFileName(sFileName);
                sFileName = PMmisc.SCreateFullFilePath(sPath, sFile);
            }

            if (new FileInfo(sFileName).Exists) StartProcess(sFileName);

            else PMmisc.msgBoxError("Bestand niet aangetroffen.");
        }

        /// <summary>
        /// Takes the directory and file name separately. Inside the dossier root they are joined
        /// with one backslash, so "X\Klant" and "a.pdf" become "X\Klant\a.pdf"; outside the root
        /// SCreateFullFilePath builds the path.
        /// </summary>
        public void OpenBestand(string SPath, string SFile) //using full path and filename separately
        {
            string sInfo;

            if (!SPath.Contains(SDigDos))       sInfo = PMmisc.SCreateFullFilePath(SPath, SFile);
            else                                sInfo = SPath + "\\" + SFile;


            if (new FileInfo(sInfo).Exists) StartProcess(sInfo);

            else PMmisc.msgBoxError("Bestand niet aangetroffen.");
        }

        /// <summary>
        /// The full path is read from the item's Tag string. A null item returns without any
        /// message, and the path is then handled the same way as in the single-string overload.
        /// </summary>
        public void OpenBestand(TreeViewItem ti, TreeViewData PMTV) //using TreeviewItem (component tvExplorer)
        {
            if (ti == null) return;

            string strFile;
            if (ti.Tag.ToString().Contains(SDigDos))
            {
                strFile = ti.Tag.ToString();
            }
            else
            {
                string strPath = Path.GetDirectoryName(ti.Tag.ToString());
                string strFilename = Path.GetFileName(ti.Tag.ToString());
                strFile = PMmisc.SCreateFullFilePath(strPath, strFilename);
            }

            if (new FileInfo(strFile).Exists) StartProcess(strFile);

            else PMmisc.msgBoxError("Bestand niet aangetroffen.");
        }

        #region DigiRecord

        /// <summary>
        /// Returns silently when there is no GUID or DigiRecord is not configured. A signed-in user
        /// gets the optional warning and then the document. Otherwise the user is offered a
        /// sign-in, and after a successful sign-in the document is not opened, so the user has to
        /// start again.
        /// </summary>
        public void OpenDigiRecordFile(Guid? documentGuid)
        {
            if (!documentGuid.HasValue || !DigiRecordAccess.IsConfigured())
                return;

            try
            {
                if (DigiRecordAccess.IsAuthenticated())
                {
                    // The setting is stored as a string with default "false". A stored value other
                    // than true or false makes Convert.ToBoolean throw, which ends in the outer
                    // catch, so the document is not opened.
                    bool isSuppressed = Convert.ToBoolean(ConfigService.Current.GetVariable<string>("PM-DigiRecord", "frmDigiRecordWarning", "HideWarning", "false"));
                    if (!isSuppressed)
                    {
                        var win = new frmDigiRecordWarning();
                        win.ShowDialog();
                    }
                    // ShowDialog blocks, so the document opens only after the warning window is
                    // closed.
                    DigiRecordAccess.OpenDocument(documentGuid.Value);
                }
                else
                {
                    var result = PMmisc.msgBoxInfo("U wilt een online DigiRecord-bestand openen, maar bent niet aangemeld! Wilt u zch eerst aanmelden?", MessageBoxButton.YesNo);
                    if (result == MessageBoxResult.Yes)
                    {
                        try
                        {
                            // A cancelled sign-in is ignored without a message. Any other sign-in
                            // failure shows the full exception text. Neither case reaches the
                            // outer catch.
                            DigiRecordAccess.SignIn();
                            PMmisc.msgBoxInfo("U bent aangemeld bij DigiRecord (online)." + Environment.NewLine + Environment.NewLine +
                                "U kunt nu bestanden registreren en plaatsen in DigiRecord en reeds in DigiRecord geplaatste bestanden openen." + Environment.NewLine + Environment.NewLine +
                                "Let op: indien u een bestand in de DigiRecord-omgeving zelf wilt bekijken zult u (eenmalig) opnieuw in moeten loggen in uw browser. Laat " +
                                 "de browser daarna wel open staan, anders dient u dit steeds opnieuw te doen.", MessageBoxButton.OK);
                        }
                        catch (OperationCanceledException)
                        {
                            //Ignore
                        }
                        catch (Exception ex)
                        {
                            BRANODEX.CompositeControls.Show.Dialog.Error("Er is een fout opgetreden bij het inloggen bij DigiRecord", ex.ToString());
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                string sMessage;
                // Three specific HResult values get their own Dutch explanation, and every other
                // failure gets the generic text. The raw exception message is always appended
                // below the explanation.
                if (ex.HResult == -2146233083)
                    sMessage = "Bestand in DigiRecord kan niet worden geopend. De authenticatie in DigiRecord heeft een time-out opgeleverd. Meld u (opnieuw) aan en probeer het daarna nog eens.";
                else if (ex.HResult == -2146233088)
                    sMessage = "Bestand in DigiRecord kan niet worden geopend. Mogelijk hebt u niet de juiste rechten, is het opgeslagen in een DigiRecord-account waarvoor u geen autorisatie hebt, of het bestand is verplaatst of verwijderd.";
                else if (ex.HResult == -2146233029)
                    sMessage = "Bestand in DigiRecord kan niet worden geopend. U bent niet aangemeld.";
                else
                    sMessage = "Bestand in DigiRecord kan niet worden geopend. Lees de foutmelding en informeer evt. uw systeembeheerder of administrator.";
                PMmisc.msgBoxError(sMessage + Environment.NewLine + Environment.NewLine + "Foutmelding: " + ex.Message, ex.Message);
            }
        }

        /// <summary>
        /// Opens the DigiRecord web page for the document. Unlike OpenDigiRecordFile, an
        /// unauthenticated user is only told to sign in and is not offered a sign-in here.
        /// </summary>
        public void OpenDigiRecordPage(Guid? documentGuid)
        {
            if (!documentGuid.HasValue || !DigiRecordAccess.IsConfigured())
                return;
            try
            {
                if (DigiRecordAccess.IsAuthenticated())
                {
                    DigiRecordAccess.BrowseDocument(documentGuid.Value);
                }
                else
                {
                    PMmisc.msgBoxInfo("U wilt de DigiRecord-omgeving voor dit bestand openen, maar bent niet aangemeld! Doe dit eerst aub.", MessageBoxButton.OK);
                }

            }
            catch (Exception ex)
            {
                string sMessage = "De pagina in DigiRecord kan niet worden geopend. Lees de foutmelding en informeer evt. uw systeembeheerder of administrator.";
                PMmisc.msgBoxError(sMessage + Environment.NewLine + Environment.NewLine + "Foutmelding: " + ex.Message, ex.Message);
            }
        }

        #endregion

        #region TaskManager

        /// <summary>
        /// Any running "taskmgr" processes are killed first, so a new instance always starts.
        /// Killing and starting share one try block, so if a kill fails, for example for lack of
        /// rights, no new instance is started and the error is shown.
        /// </summary>
        public void OpenTaskManager()
        {
            try
            {
                Process[] myProcesses = Process.GetProcessesByName("taskmgr");
                foreach (Process myProcess in myProcesses)
                {
                    myProcess.Kill();
                }

                Process task = new Process();
                task.StartInfo.FileName = "taskmgr";
                task.StartInfo.CreateNoWindow = true;
                task.Start();
            }
            catch (Exception ex)
            {
                PMmisc.msgBoxError("Fout bij openen van Windows Taakbeheer. Mogelijk heeft u onvoldoende rechten." + Environment.NewLine + Environment.NewLine +
                    ".NET foutmelding: " + ex.Message, ex.Message);
            }
        }

        #endregion

        #endregion

        /// <summary>
        /// Returns false, deleting nothing, when the document is still used as a customer's
        /// KvkUittrekselDocID. Otherwise it removes rows that refer to the document and then the
        /// document row itself. An exception at any step returns false, and this method does not
        /// undo DELETEs that already ran.
        /// </summary>
        public bool VerwijderEnkelvoudigeRegistratieInDatabase(int iDocID, DataBase PMdbCloneConn) // behandelaar of nieuw, check of bestand geen andere gekoppelde waardes heeft
        {
            try
            {
                if (PMdbCloneConn.GetCount("KvkUittrekselDocID", "Klanten", "KvkUittrekselDocID=" + iDocID) > 0) return false;

                string sQuery = "";
                sQuery = " DELETE FROM bb_leadsheet_documents WHERE Doc_id=" + iDocID;
                PMdbCloneConn.ExecSQL(sQuery);

                sQuery = " DELETE FROM tblPostInkomend WHERE GekoppeldeDocID=" + iDocID;
                PMdbCloneConn.ExecSQL(sQuery);

                sQuery = " DELETE FROM tblPostUitgaand WHERE GekoppeldeDocID=" + iDocID;
                PMdbCloneConn.ExecSQL(sQuery);

                // The batch-document rows are deleted only when the table tblDocMakerBatchBeheer
                // exists in this database.
                if (PMdbCloneConn.TableExists("tblDocMakerBatchBeheer"))
                {
                    sQuery = " DELETE FROM tblDocMakerBatchDocs WHERE DocID=" + iDocID;
                    PMdbCloneConn.ExecSQL(sQuery);
                }

                // The tblDocs row is removed last, after every other row that refers to its id.
                sQuery = " DELETE FROM tblDocs WHERE Doc_id=" + iDocID;
                PMdbCloneConn.ExecSQL(sQuery);

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        #region Private (backend) functions

        /// <summary>
        /// Shared launcher for the OpenBestand overloads. It checks again that the name is valid
        /// and the file exists, and then starts the file path itself as the process.
        /// </summary>
        private void StartProcess(string sFileName)
        {
            FileInfo fi;
            try
            {
                // The FileInfo constructor throws NotSupportedException for a name with a colon in
                // the middle. That case shows the invalid name instead of launching.
                fi = new FileInfo(sFileName);
            }
            catch (NotSupportedException)
            {
                //File name contains a colon (:) in the middle of the string

                string sMessage = "De opgegeven bestandsnaam is ongeldig: " + Environment.NewLine + Environment.NewLine + sFileName;
                PMmisc.msgBoxError(sMessage, null);
                return;
            }

            if (fi.Exists)
            {
                System.Diagnostics.Process printJob = new System.Diagnostics.Process();
                // FullName gives the absolute path, so a relative input is resolved against the
                // current directory before launch.
                printJob.StartInfo.FileName = fi.FullName;
                try
                {
                    printJob.Start();
                }
                catch (Exception ex)
                {
                    PMmisc.msgBoxError("Fout bij openen van bestand." + Environment.NewLine + Environment.NewLine +
                        ".NET foutmelding: " + ex.Message, ex.Message);
                }
            }
            else
            {
                PMmisc.msgBoxError("Er is weliswaar een bestandspad van het document opgeslagen, maar op de vastgelegde locatie kan geen bestand worden gevonden.");
            }
        }

        #endregion

        #region Dialoog

        /// <summary>
        /// Opens at sPath without a new-folder button and returns the chosen folder. Cancel returns
        /// null, so callers must check for null.
        /// </summary>
        public string GetDialog_DossierBestandsLocatie(string sPath, string sDialogDescription)
        {
            Forms.FolderBrowserDialog FBD = new Forms.FolderBrowserDialog
            {
                ShowNewFolderButton = false,
                SelectedPath = sPath,
                Description = sDialogDescription
            };

            if (FBD.ShowDialog() == Forms.DialogResult.OK)
                return FBD.SelectedPath;
            else
                return null;
        }

        #endregion

        /// <summary>
        /// COUNT returns a single row. The loop keeps the value of the last row read and leaves the
        /// total at 0 when the table returns no rows.
        /// </summary>
        public int CountDossierSchemas(DataBase PMdbCloneConn1)
        {
            int iTotal = 0;
            string sQuery = " SELECT COUNT(DossierSchemaID) as total_records FROM tblExplFoldersParent";
            DataTable dtbl = new DataTable();
            PMdbCloneConn1.GetData(sQuery, dtbl);

            foreach (DataRow row in dtbl.Rows)
            {
                iTotal = Convert.ToInt32(row["total_records"]);
            }

            return iTotal;
        }

        /// <summary>
        /// Appends ten entries, from next year down to eight years back: for current year Y the
        /// list is Y+1, Y, Y-1 … Y-8. Existing items are kept. With SelectedIndex -1 nothing is
        /// selected.
        /// </summary>
        public void VulComboJaarCode(ComboBox cbo)
        {
            try
            {
                ComboBoxItem cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year + 1
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year.ToString()
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 1
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 2
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 3
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 4
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 5
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 6
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 7
                };
                cbo.Items.Add(cboItem);

                cboItem = new ComboBoxItem
                {
                    Content = DateTime.Now.Year - 8
                };
                cbo.Items.Add(cboItem);
                cbo.SelectedIndex = -1;
            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// Text no longer than the limit is returned unchanged. A null sText throws.
        /// </summary>
        public string LimitString(string sText, int iNumberOfChrs)
        {
            if (sText.Length > iNumberOfChrs)
            {
                return sText.Substring(0, iNumberOfChrs - 1);
            }
            else
            {
                return sText;
            }
        }

        /// <summary>
        /// Adds up the byte lengths of all files below physicalPath, recursing into every
        /// subfolder. Exceptions for a missing or unreadable folder are not caught here and go to
        /// the caller.
        /// </summary>
        public double GetFolderSize(string physicalPath)
        {
            double size = 0;

            DirectoryInfo dInfo = new DirectoryInfo(physicalPath);
            FileInfo[] fInfo = dInfo.GetFiles();
            DirectoryInfo[] dirInfo = dInfo.GetDirectories();

            // calculate files size
            foreach (FileInfo fs in fInfo)
            {
                size = size + fs.Length;
            }

            // loop to calculate sub directories size - recursively
            foreach (DirectoryInfo ds in dirInfo)
            {
                size = size + GetFolderSize(ds.FullName);
            }

            return size;
        }

        /// <summary>
        /// Picks the largest unit the size reaches and prints two decimals in the current culture.
        /// For example, 1536 bytes is below 1024*1024, so it is divided by 1024 and gives "1.50 KB"
        /// (the separator depends on the culture). Sizes under 1024 are printed as whole bytes.
        /// </summary>
        public string FormatSize(double dblFileSize)
        {
            if (dblFileSize < 1024)
            {
                return string.Format("{0:N0} B", dblFileSize);
            }
            else if (dblFileSize < (1024 * 1024))
            {
                return string.Format("{0:N2} KB", dblFileSize / 1024);
            }
            else if (dblFileSize < (1024 * 1024 * 1024))
            {
                return string.Format("{0:N2} MB", dblFileSize / (1024 * 1024));
            }
            else if (dblFileSize >= (1024 * 1024 * 1024))
            {
                return string.Format("{0:N2} GB", dblFileSize / (1024 * 1024 * 1024));
            }
            else
            {
                // Only NaN reaches this branch, because every comparison with NaN is false.
                return "niet vastgesteld.";
            }
        }

        /// <summary>
        /// The format name is matched without regard to case, and lowercase "mm" in it stands for
        /// the month ("MM"). Any unknown name falls back to dd-MM-yyyy. Month names for MMM and
        /// MMMM follow the current culture. A null format name throws.
        /// </summary>
        public string SFormatDate(DateTime dDate, string doc_sDateFormat)
        {
            if (doc_sDateFormat.ToLower() == "dd-mm-yyyy")                  { return dDate.ToString("dd-MM-yyyy"); }
            else if (doc_sDateFormat.ToLower() == "d mmm yyyy")             { return dDate.ToString("d MMM yyyy"); }
            else if (doc_sDateFormat.ToLower() == "d mmmm yyyy")            { return dDate.ToString("d MMMM yyyy"); }
            else                                                            { return dDate.ToString("dd-MM-yyyy"); }
        }

        /// <summary>
        /// Returns true when the value contains any character Windows forbids in a file name, or
        /// any of the six extra characters ' ~ &amp; % # @; otherwise it returns false.
        /// </summary>
        public bool Dossier_ASCIIfout(string sVeldWaarde)
        {
            char[] invalid = System.IO.Path.GetInvalidFileNameChars();
            foreach (char c in invalid)
            {
                if (sVeldWaarde.IndexOf(c) > -1)
                    return true;
            }

            // The pattern matches any single one of the six characters ' ~ & % # @.
            System.Text.RegularExpressions.Regex regexObj = new System.Text.RegularExpressions.Regex(@"'|~|&|%|#|@");
            if (regexObj.IsMatch(sVeldWaarde) == true)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Removes the same characters that Dossier_ASCIIfout reports instead of flagging them. For
        /// example, "A&amp;B:C" loses the colon in the first loop and the ampersand in the second
        /// step, giving "ABC".
        /// </summary>
        public string Dossier_ASCIIconversie(string sOrigineleWaarde)
        {
            char[] invalid = System.IO.Path.GetInvalidFileNameChars();
            foreach (char c in invalid)
            {
                if (sOrigineleWaarde.IndexOf(c) > -1)
                    sOrigineleWaarde = sOrigineleWaarde.Replace(c.ToString(), "");
            }

            System.Text.RegularExpressions.Regex regexObj = new System.Text.RegularExpressions.Regex(@"'|~|&|%|#|@");
            if (regexObj.IsMatch(sOrigineleWaarde) == true)
            {
                // Each of the six characters is removed everywhere in the string, not only at its
                // first position.
                sOrigineleWaarde = sOrigineleWaarde.Replace("'", "").Replace("~", "").Replace("&", "").Replace("%", "").Replace("#", "").Replace("@", "");
            }

            return sOrigineleWaarde;
        }
    }
}
