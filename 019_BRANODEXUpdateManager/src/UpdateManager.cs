/*
 * Downloads an installer manifest and a list of required files from a configured download
 * location, and compares them with a local record of installed versions. It then fetches each file
 * that is new or newer, and unpacks the gzip-compressed ones into the application folder. Finally
 * it saves the updated version record, starts the downloaded installer executable and waits for it
 * to exit. All the work runs in the form's Load handler, in a fixed order: registry check, folder
 * rights check, manifest download, install decision, downloads, decompression, record write,
 * cleanup, installer launch. Failures along the way are either fatal, ending with a message and
 * Environment.Exit, or are collected into one error log shown near the end.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Net.Cache;
using System.Diagnostics;
using System.Reflection;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Threading;
using System.Windows.Forms;
using System.Xml;
using Microsoft.Win32;
using BRANODEX.Webservice.Base;

namespace BRANODEX.UpdateManager
{
    /// <summary>
    /// Borderless splash form whose Load event performs the whole update and then ends the process;
    /// the form itself only shows an image.
    /// </summary>
    public class UpdateManager : Form
    {
        /// <summary>
        /// Designer container that owns the tooltip; it is disposed in Dispose.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private Panel panel1;
        private ToolTip toolTip1;
        private Label label2;
        private PictureBox pictureBox1;
        /// <summary>
        /// Filled from the registry in Form1_Load; only its emptiness is checked, as a sign that
        /// the initial installation has been run.
        /// </summary>
        private string sPath = string.Empty;

        /// <summary>
        /// Builds the controls first, then ends the process with exit code 1 if a matching
        /// installer process is already running, before Load can start any download.
        /// </summary>
        public UpdateManager()
        {
            this.InitializeComponent();

            //check als een PM-Installer al open staat
            if (CheckOpenstaandeApplicaties())
            {
                Environment.Exit(1);
            }

            // Init VersionChecks
            DataTable xml = new DataTable("PM-DLLsToInstall");
            xml.Clear();
            if (!xml.HasColumn("DLL_Name"))
                xml.Columns.Add("DLL_Name", typeof(System.String));

        }

        /// <summary>
        /// Runs the complete update sequence. Every path through it ends in Environment.Exit or
        /// Application.Exit, so the form never stays open for user interaction.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {

            RegistryKey HKLM_REG = null;
            try
            {
                // If the key or value is missing, GetValue or OpenSubKey returns null, and the
                // resulting exception is swallowed below. That leaves sPath empty, which the next
                // check treats as a missing installation.
                HKLM_REG = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\WelraLor\\");
                this.sPath = HKLM_REG.GetValue("MachineInstellingen").ToString();
                HKLM_REG.Close();

            }
            catch (Exception)
            {

            }

            // Exits with code 1 before any network or file work when the registry value is absent.
            if (string.IsNullOrEmpty(this.sPath))
            {
                System.Windows.Forms.MessageBox.Show("Het defaultpad tbv de installatieprocedures cq het machineinstellingenpad kan niet in het register worden gevonden! Mogelijk heeft u de initiële installatie-MSI nog niet uitgevoerd. Doet u dit alsnog svp. U kunt nu niet updaten en/of converteren. PM-UpdateManager wordt afgesloten.");
                Environment.Exit(1);
            }
            // Shown modally, so the update does not continue until the user closes the warning.
            if (ShowAntivirusWarning())
            {
                frmVirusWarning vw = new frmVirusWarning();
                vw.ShowDialog();
            }

            Cursor = Cursors.WaitCursor;
            // Folder of the running assembly; every download target, manifest file and
            // installed-version record lives here.
            string path = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);

            Cursor = Cursors.WaitCursor;
            // Non-modal progress window; its InfoText is updated and refreshed by hand because the
            // UI thread stays busy in this handler.
            frmMsgBox waitMsgBox = new frmMsgBox();
            waitMsgBox.InfoText = "Ophalen van bibliotheekinformatie...";
            waitMsgBox.Show();
            waitMsgBox.Refresh();

            // Only when the folder passes the rights check is any file downloaded; otherwise a
            // message is shown and the process exits.
            if (UpdateManager.CheckRightsOnFolder(path))
            {
                WebClient wc = new WebClient();
                // NoCacheNoStore makes every manifest and file request go to the server, so a
                // cached copy can never hide a new version.
                wc.CachePolicy = new RequestCachePolicy(RequestCacheLevel.NoCacheNoStore);

                OtapEnvironments currentEnvironment = SettingsInit.OtapEnvironment;
                // Any environment other than production needs confirmation; Cancel ends the
                // process with exit code 0, before any download.
                if (currentEnvironment != OtapEnvironments.production)
                {
                    if (MessageBox.Show(string.Format("Op dit moment heeft u in serverinstellingen.xml opgenomen dat u niet de productie omgeving van de Updatemanager gebruikt. U heeft gekozen voor: {0}", currentEnvironment), "Otap environment", MessageBoxButtons.OKCancel) == DialogResult.Cancel)
                    {
                        waitMsgBox.Close();
                        this.Close();
                        System.Windows.Forms.Application.Exit();
                        System.Environment.Exit(0);
                    }
                }

                try
                {
                    // Both manifests are written next to the executable and read back from disk
                    // further down; they are deleted again in the cleanup step.
                    wc.DownloadFile(Path.Combine(SettingsInit.GetDownloadsUri.ToString(), "PM-Installer.xml"), Path.Combine(path, "PM-Installer.xml"));
                    wc.DownloadFile(Path.Combine(SettingsInit.GetDownloadsUri.ToString(), "PM-InstallerRequiredDLLs.xml"), Path.Combine(path, "PM-InstallerRequiredDLLs.xml"));
                }
                catch (Exception ex)
                {
                    // Only a WebException is fatal here. Any other exception type is dropped, and
                    // the method goes on to read whatever manifest files are on disk.
                    if (ex is WebException)
                    {
                        var currentPath = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                        string mess = "Er is een fout opgetreden bij het downloaden van het bestand 'PM-Installer.xml' of 'PM-InstallerRequiredDLLs.xml'. " + System.Environment.NewLine +
"Of u heeft wellicht geen toegang tot de betreffende bestanden op '" + currentPath + "'. " + System.Environment.NewLine +
System.Environment.NewLine +
"Neem contact op met uw systeembeheerder om de juiste rechten te krijgen of meld u aan als beheerder op deze computer." + System.Environment.NewLine +
System.Environment.NewLine +
"DE APPLICATIE WORDT NU BEËINDIGD!" +
System.Environment.NewLine +
System.Environment.NewLine +
System.Environment.NewLine +
System.Environment.NewLine +
"Details van deze foutmelding :";

                        // ex.ToString() includes the stack trace, but it is appended only when
                        // there is an inner exception.
                        if (ex.InnerException != null)
                        {
                            mess += System.Environment.NewLine + "(" + ex.Source + " :  : " + ex.ToString() + ")";
                        }

                        // Extra key/value details attached to the exception are listed one per
                        // line.
                        foreach (DictionaryEntry de in ex.Data)
                        {
                            mess += System.Environment.NewLine + "* " + de.Key.ToString() + " - " + de.Value.ToString();
                        }

                        System.Windows.Forms.MessageBox.Show(mess);
                        Cursor = Cursors.Default;
                        this.Close();
                        System.Environment.Exit(1);
                    }
                }

                // Three tables hold the required-file list (key DLL_Name), the local install
                // record (key grdName, with Version and InstallDate) and the server manifest (one
                // row per deliverable, keyed by grdName and matched on Target).
                DataTable requiredDLLxml = new DataTable("PM-DLLsToInstall");
                string reqPath = path + "\\PM-InstallerRequiredDLLs.xml";

                DataTable installedDLLxml = new DataTable("PM-InstalledDLLs");
                string installedDLLPath = path + "\\PM-InstalledDLLs.xml";

                DataTable installerXml = new DataTable("PM-Installer");
                string installerXmlPath = path + "\\PM-Installer.xml";

                //Init RequiredDLL.
                requiredDLLxml.Clear();
                if (!requiredDLLxml.HasColumn("DLL_Name"))
                {
                    requiredDLLxml.Columns.Add("DLL_Name", typeof(System.String));
                }

                // Unlike the two reads below, this read has no catch, so the required-file list
                // has to be present and readable for the update to continue.
                requiredDLLxml.ReadXml(reqPath);

                // Init InstalledDLL's.
                installedDLLxml.Clear();
                if (!installedDLLxml.HasColumn("grdName"))
                {
                    installedDLLxml.Columns.Add("grdName", typeof(System.String));
                }
                if (!installedDLLxml.HasColumn("Version"))
                {
                    // Typed as Int32 so that -1 can mark a never-installed file and the version
                    // can be compared numerically with the manifest's Version.
                    installedDLLxml.Columns.Add("Version", typeof(System.Int32));
                }
                if (!installedDLLxml.HasColumn("InstallDate"))
                {
                    installedDLLxml.Columns.Add("InstallDate", typeof(System.String));
                }
                try
                {
                    // On a first run the record file does not exist; the failure is ignored and
                    // the table stays empty, so every required file counts as new.
                    installedDLLxml.ReadXml(installedDLLPath);
                }
                catch { }

                // Init Installer info.
                installerXml.Clear();
                if (!installerXml.HasColumn("Install"))
                {
                    // Install is computed below, not read as-is; every row is reset to false
                    // before evaluation.
                    installerXml.Columns.Add("Install", typeof(System.Boolean));
                }
                if (!installerXml.HasColumn("grdName"))
                {
                    installerXml.Columns.Add("grdName", typeof(System.String));
                }
                if (!installerXml.HasColumn("Bundle"))
                {
                    installerXml.Columns.Add("Bundle", typeof(System.String));
                }
                if (!installerXml.HasColumn("Source"))
                {
                    installerXml.Columns.Add("Source", typeof(System.String));
                }
                if (!installerXml.HasColumn("Target"))
                {
                    installerXml.Columns.Add("Target", typeof(System.String));
                }
                if (!installerXml.HasColumn("Directory"))
                {
                    installerXml.Columns.Add("Directory", typeof(System.String));
                }
                if (!installerXml.HasColumn("Execute"))
                {
                    installerXml.Columns.Add("Execute", typeof(System.Boolean));
                }
                if (!installerXml.HasColumn("Compressed"))
                {
                    // Compressed rows are downloaded under their Source name and gunzipped into
                    // Target afterwards; other rows are downloaded straight to Target.
                    installerXml.Columns.Add("Compressed", typeof(System.Boolean));
                }
                if (!installerXml.HasColumn("Delete"))
                {
                    installerXml.Columns.Add("Delete", typeof(System.String));
                }
                if (!installerXml.HasColumn("Overwrite"))
                {
                    installerXml.Columns.Add("Overwrite", typeof(System.Boolean));
                }
                if (!installerXml.HasColumn("Version"))
                {
                    installerXml.Columns.Add("Version", typeof(System.Int32));
                }
                if (!installerXml.HasColumn("Current"))
                {
                    // Current is filled from the local record and compared with Version to decide
                    // whether a newer file exists.
                    installerXml.Columns.Add("Current", typeof(System.Int32));
                }
                if (!installerXml.HasColumn("OfficeVersion"))
                {
                    installerXml.Columns.Add("OfficeVersion", typeof(System.String));
                }
                try
                {
                    // A manifest that fails to load leaves an empty table, so nothing is
                    // installed, but the installer launch further down still runs.
                    installerXml.ReadXml(installerXmlPath);
                }
                catch { }

                // Create cross-reference-hashes for faster access.
                Hashtable installedDLLRefs = new Hashtable();
                Hashtable requiredDLLRefs = new Hashtable();

                installedDLLRefs.Clear();
                // Hashtable.Add throws on a repeated key; the catch skips that row, so the first
                // row with a given grdName is the one used.
                foreach (DataRow r in installedDLLxml.Rows)
                {
                    try
                    {
                        string nm = r["grdName"].ToString();
                        installedDLLRefs.Add(nm, r);
                    }
                    catch
                    {
                        continue;
                    }
                }

                requiredDLLRefs.Clear();
                // Same first-wins rule for DLL_Name; this lookup is used later to drop rows whose
                // Target is not required.
                foreach (DataRow r in requiredDLLxml.Rows)
                {
                    try
                    {
                        string nm = r["DLL_Name"].ToString();
                        requiredDLLRefs.Add(nm, r);
                    }
                    catch
                    {
                        continue;
                    }
                }

                // Nakijken welk bestand al is geinstalleerd en welke nog niet.
                foreach (DataRow r2 in installerXml.Rows)
                {
                    try
                    {
                        // OI files overslaan.
                        if (r2["grdName"].ToString().Contains(".OI") || r2["grdName"].ToString().Contains(".REP"))
                        {
                            continue;
                        }

                        // Files zoeken die uberhaupt van belang zijn (staan in installerXml en in reqDLL)
                        foreach (DataRow r3 in requiredDLLxml.Rows)
                        {
                            // A manifest row is relevant only if its Target equals a DLL_Name
                            // exactly, including case.
                            if (r2["Target"].ToString() == r3["DLL_Name"].ToString())
                            {
                                // Files zoeken die al zijn geinstalleerd (staan in installedDLLxml en installerXml)
                                string grdnm = r2["grdName"].ToString();
                                DataRow r = null;
                                // A file with no local record gets a new record with Version -1.
                                // The continue skips setting Current, so Current stays DBNull here
                                // and becomes -1 in the next loop.
                                if (!installedDLLRefs.ContainsKey(grdnm))
                                {
                                    // Nieuw aanmaken
                                    DataRow rr = installedDLLxml.NewRow();
                                    rr["grdName"] = r2["grdName"].ToString();
                                    rr["Version"] = -1;
                                    // The column is typed String, so the timestamp is stored as
                                    // text.
                                    rr["InstallDate"] = DateTime.Now;
                                    installedDLLxml.Rows.Add(rr);
                                    try
                                    {
                                        grdnm = r2["grdName"].ToString();
                                        installedDLLRefs.Add(grdnm, rr);
                                        continue;
                                    }
                                    catch
                                    {
                                        continue;
                                    }
                                }

                                r = (DataRow)installedDLLRefs[grdnm];
                                // Copies the locally installed version onto the manifest row; for
                                // example, a record with Version 3 gives Current = 3.
                                r2["Current"] = Convert.ToInt32(r["Version"]);
                            }
                        }
                    }
                    catch { }
                }

                foreach (DataRow r in installerXml.Rows)
                {
                    // Rows whose Target is not in the required list keep false and are removed in
                    // the pruning loop.
                    r["Install"] = false;
                    foreach (DataRow r3 in requiredDLLxml.Rows)
                    {
                        if (r["Target"].ToString() == r3["DLL_Name"].ToString())
                        {
                            // Niet geinstalleerde files installeren.
                            if (Convert.IsDBNull(r["Current"]) && r["Current"].ToString().Length == 0)
                            {
                                r["Current"] = -1;
                            }

                            // Nieuw bestand aanwezig? 
                            if (Convert.ToInt32(r["Current"]) < Convert.ToInt32(r["Version"]))
                            {
                                r["Install"] = true;
                            }

                            // Niet installeren als overschrijven niet is toegestaan.
                            if ((Convert.ToInt32(r["Current"]) != -1) && !Convert.ToBoolean(r["Overwrite"]))
                            {
                                r["Install"] = false;
                            }

                        }
                    }
                }

                // Commits the computed Install and Current values before the rows are deleted.
                installerXml.AcceptChanges();

                // After this pass only rows with Install true, a required Target and a name
                // without ".OI" or ".REP" remain.
                foreach (DataRow r in installerXml.Rows)
                {
                    // Alle lege records deleten.
                    if (Convert.IsDBNull(r["Install"]))
                    {
                        r.Delete();
                    }
                    else
                    {
                        if (Convert.ToBoolean(r["Install"]) == false)
                        {
                            r.Delete();
                        }
                        else
                        {
                            string tm = r["Target"].ToString();
                            if (!requiredDLLRefs.ContainsKey(tm))
                            {
                                r.Delete();
                            }
                            else if (r["grdName"].ToString().Contains(".OI") || r["grdName"].ToString().Contains(".REP"))
                            {
                                r.Delete();
                            }
                        }
                    }
                }

                // Committing the deletes takes the deleted rows out of Rows. Reading a field of a
                // row that is deleted but not yet accepted throws, which the loops below would
                // otherwise hit.
                installerXml.AcceptChanges();

                // Download installatiebestanden naar PC.
                // Uitpakken en installeren van de benodigde bestanden.
                string errLog = "";
                foreach (DataRow r in installerXml.Rows)
                {
                    wc.DownloadFile(Path.Combine(SettingsInit.GetDownloadsUri.ToString(), "PM-Installer.xml"), Path.Combine(path, "PM-Installer.xml"));
                    string dlUrl = SettingsInit.GetDownloadsUri.ToString();
                    // Trailing separators are trimmed so that exactly one "/" joins base and
                    // Source; for example, a base ending in "/dl/" and Source "a.gz" give
                    // ".../dl/a.gz".
                    if (dlUrl.EndsWith("\\") || dlUrl.EndsWith("/"))
                    {
                        char[] trimChars = { '\\', '/' };
                        dlUrl = dlUrl.TrimEnd(trimChars);
                    }

                    dlUrl += String.Format("/{0}", r["Source"]);
                    string url = string.Empty;
                    if (r["Source"] != null)
                    {
                        // Local path under the application folder named after Source; compressed
                        // files are downloaded to it before decompression.
                        url = path + "\\" + r["Source"]?.ToString();
                    }

                    string trgt = string.Empty;
                    if (r["Target"] != null)
                    {
                        trgt = path + "\\" + r["Target"]?.ToString();
                    }

                    // For a compressed row the download lands on the Source-named file, and Target
                    // is written only when it is unpacked in the next loop.
                    if (Convert.ToBoolean(r["Compressed"]))
                    {
                        trgt = url;
                    }

                    // Refuses any Source or Target that resolves outside the application folder;
                    // the row is skipped and noted in the error log.
                    if (!IsInFolder(path, trgt))
                    {
                        errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Het bestand " + trgt + " valt buiten de installatiemap en wordt niet geïnstalleerd.";
                        continue;
                    }

                    waitMsgBox.InfoText = "Downloaden van bibliotheek..." + r["Source"].ToString();
                    waitMsgBox.Refresh();
                    try
                    {
                        // A failed download ends the process with code 1 at once, so the install
                        // record is not written for any file fetched earlier in this loop.
                        wc.DownloadFile(dlUrl, trgt);
                    }
                    catch
                    {
                        System.Windows.Forms.MessageBox.Show(
                            "Fout bij downloaden van bestand:" +
                            Environment.NewLine +
                            Environment.NewLine +
                            "'" + trgt + "'. De update-procedure is NIET voltooid! Neem contact op met uw systeembeheerder of bel de PM helpdesk. PM UpdateManager wordt gesloten.");
                        Environment.Exit(1);
                    }

                    // Uncompressed files are installed by the download itself, so their record is
                    // updated right away. Compressed ones are recorded only after a successful
                    // unpack.
                    if (!Convert.ToBoolean(r["Compressed"]))
                    {
                        string grdnm = r["grdName"].ToString();
                        if (installedDLLRefs.ContainsKey(grdnm))
                        {
                            DataRow r2 = (DataRow)installedDLLRefs[grdnm];
                            r2["Version"] = Convert.ToInt32(r["Version"]);
                            r2["InstallDate"] = DateTime.Now;
                        }
                    }
                }

                // Commits the version edits; no rows are deleted at this point.
                installerXml.AcceptChanges();

                foreach (DataRow r in installerXml.Rows)
                {

                    // Alle Compressed bestanden uitpakken.
                    if (!Convert.IsDBNull(r["Install"]) && Convert.ToBoolean(r["Install"]) && Convert.ToBoolean(r["Compressed"]))
                    {
                        // Same path the first loop downloaded the archive to when Compressed is
                        // true.
                        string dlUrl = path + "\\" + r["Source"]?.ToString();
                        string target = path + "\\" + r["Target"]?.ToString();

                        if (!IsInFolder(path, dlUrl) || !IsInFolder(path, target))
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Het bestand " + target + " valt buiten de installatiemap en wordt niet geïnstalleerd.";
                            continue;
                        }

                        waitMsgBox.InfoText = "Uitpakken van bibliotheek..." + r["Source"]?.ToString();
                        waitMsgBox.Refresh();

                        // load files
                        FileInfo fi = new FileInfo(dlUrl);
                        // The archive can be missing when the first loop skipped the row, for
                        // example because its path fell outside the folder.
                        if (!fi.Exists)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Het bronbestand " + dlUrl + " ontbreekt; " + target + " is niet bijgewerkt.";
                            continue;
                        }
                        if (File.Exists(target))
                        {
                            FileInfo t = new FileInfo(target);
                            // Clears read-only and other attributes so that File.Create below can
                            // overwrite the existing file.
                            t.Attributes = FileAttributes.Normal;

                            // Bestaande Word-documenten eerst verwijderen; lukt dat niet, dan overslaan.
                            if (target.LastIndexOf(".doc", StringComparison.OrdinalIgnoreCase) == target.Length - 4)
                            {
                                try
                                {
                                    File.Delete(target);
                                }
                                catch
                                {
                                    continue;
                                }
                            }
                        }

                        FileStream fr;
                        try
                        {
                            // File.Create truncates an existing target; the separate catches turn
                            // a locked file, denied access or any other error into an error-log
                            // entry and move on to the next row.
                            fr = System.IO.File.Create(target);
                        }
                        catch (IOException ioe)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Het bestand " + target + " is nog in gebruik en kan nu niet geïnstalleerd worden. Melding: " + ioe.Message;
                            continue;
                        }
                        catch (UnauthorizedAccessException ue)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Kan geen toegang krijgen tot het bestand " + target + ". Zorg, dat het 'alleen lezen'-kenmerk niet is aangevinkt en geef de huidige gebruiker alle rechten op de te installeren software. Om de missende bestanden opnieuw op te halen moet u de installatie opnieuw uitvoeren. Melding: " + ue.Message;
                            continue;
                        }
                        catch (Exception exc)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + exc.Message;
                            continue;
                        }

                        // create a reader
                        FileStream reader;
                        try
                        {
                            reader = fi.OpenRead();
                        }
                        catch (Exception exc)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + exc.Message;
                            // The output stream is already open at this point, so it is closed
                            // before the row is skipped.
                            fr.Close();
                            continue;
                        }

                        // create a buffer
                        byte[] b = new byte[1024];

                        // decompress into fileStream

                        try
                        {
                            // Decompresses in 1024-byte chunks until Read returns 0; the installed
                            // version is recorded only when the whole stream has been written
                            // without an exception.
                            using (GZipStream s = new GZipStream(reader, CompressionMode.Decompress))
                            {
                                int readByte;
                                while ((readByte = s.Read(b, 0, b.Length)) > 0)
                                {
                                    fr.Write(b, 0, readByte);
                                }

                                s.Close();
                            }

                            string grdnm = r["grdName"].ToString();
                            if (installedDLLRefs.ContainsKey(grdnm))
                            {
                                DataRow r2 = (DataRow)installedDLLRefs[grdnm];
                                r2["Version"] = Convert.ToInt32(r["Version"]);
                                r2["InstallDate"] = DateTime.Now;
                            }
                        }

                        catch (Exception exc)
                        {
                            // A failed decompression leaves the record at its old version, so the
                            // next run sees the file as outdated again.
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Fout bij het uitpakken van component " + target + ". Dit component zal opnieuw geïnstalleerd moeten worden. Melding: " + exc.Message;
                        }

                        // Both streams are closed whether or not decompression succeeded.
                        reader.Close();
                        fr.Close();

                        try
                        {
                            // The downloaded archive is deleted even when decompression failed; a
                            // retry therefore needs a fresh download on the next run.
                            System.IO.File.Delete(dlUrl);
                        }

                        catch (Exception exc)
                        {
                            errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + exc.Message;
                        }
                    }
                }

                // Schrijf .xml
                Schrijf(installedDLLxml, installedDLLPath);

                // CleanUp na installatie.
                try
                {
                    // Removes the two downloaded manifests; the record written just before this
                    // step stays for the next run's comparison.
                    waitMsgBox.InfoText = "Opruimen...";
                    waitMsgBox.Refresh();

                    System.IO.File.Delete(path + "\\PM-Installer.xml");
                    System.IO.File.Delete(path + "\\PM-InstallerRequiredDLLs.xml");
                }
                catch (Exception exc)
                {
                    errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + exc.Message;
                }

                waitMsgBox.Close();

                // All skipped or failed files are reported together in a single dialog, after the
                // progress window has closed.
                if (!string.IsNullOrEmpty(errLog))
                {
                    errLog = errLog + System.Environment.NewLine + System.Environment.NewLine + "Mogelijk krijgt u hierdoor een foutmelding bij het starten van de initialisatie en controle van de update-procedure. Voer bovenstaande instructie(s) uit of neem contact op met de PM helpdesk.";

                    System.Windows.Forms.MessageBox.Show(
                        errLog,
                        "Fout bij het ophalen van de laatste PM bibliotheken!"
                    );
                }

                try
                {
                    // The server file is saved under an .exe name in the application folder, and
                    // the next step starts it from there.
                    wc.DownloadFile(Path.Combine(SettingsInit.GetDownloadsUri.ToString(), "PM-InstallerR9n.dta"), Path.Combine(path, "PM-InstallerR9.exe"));
                }
                catch (WebException ex2)
                {
                    string mess2 = "Er is een fout opgetreden bij het downloaden van het bestand 'PM-InstallerR9.dta'. " + System.Environment.NewLine +
"U heeft wellicht geen toegang tot de betreffende URL: " + System.Environment.NewLine + ex2.Message + System.Environment.NewLine + ex2.Response?.ToString();
                    if (ex2.InnerException != null)
                    {
                        mess2 = mess2 + System.Environment.NewLine + "(" + ex2.Status.ToString() + " : " + ex2.InnerException.Message + ")";
                    }

                    foreach (DictionaryEntry de in ex2.Data)
                    {
                        mess2 = mess2 + System.Environment.NewLine + "* " + de.Key?.ToString() + " - " + de.Value?.ToString();
                    }

                    System.Windows.Forms.MessageBox.Show(mess2);
                    Cursor = Cursors.Default;
                    this.Close();
                }

                // Installer aanroepen
                System.Diagnostics.Process installerProcess = new Process();
                installerProcess.StartInfo.FileName = System.IO.Path.Combine(path, "PM-InstallerR9.exe");
                // The argument passed to the installer is a fixed name; what the installer does
                // with it is decided by that program.
                installerProcess.StartInfo.Arguments = "PM-UpdateManagerR9";
                try
                {
                    installerProcess.Start();
                }
                catch (Exception ex3)
                {
                    string mess = "Fout opgetreden bij opstarten PM-Installer: " + ex3.Message;

                    if (ex3.InnerException != null)
                    {
                        mess += System.Environment.NewLine + "(" + ex3.InnerException.Message + ")";
                    }

                    foreach (DictionaryEntry de in ex3.Data)
                    {
                        mess += System.Environment.NewLine + "* " + de.Key?.ToString() + " - " + de.Value?.ToString();
                    }

                    System.Windows.Forms.MessageBox.Show(mess);
                    Cursor = Cursors.Default;
                    this.Close();
                }

                // Repaints the form before the UI thread blocks on WaitForExit.
                this.Refresh();

                // Wachten.
                try
                {
                    // Blocks this handler until the installer exits. If the process never started,
                    // WaitForExit throws and the exception is ignored.
                    installerProcess.WaitForExit();
                }
                catch
                {
                    // Process niet gestart of reeds afgelopen.
                }

                // One-second pause before the process exits.
                Thread.Sleep(1000);
            }
            else
            {
                // Without folder rights nothing is downloaded or changed; the message is followed
                // by the exit at the end of the handler.
                System.Windows.Forms.MessageBox.Show("U Heeft geen schrijfrechten op de map \"" + path + "\"!" + System.Environment.NewLine + "vraag uw systeembeheerder om u schrijfrechten te geven op deze map." + System.Environment.NewLine + "Of gebruik voor deze procedure een account met beheerders rechten. De UpdateManager wordt afgesloten.");
            }

            // exit application
            Environment.Exit(1);

        }

        /// <summary>
        /// True if any running process name contains either installer spelling and does not contain
        /// "vshost". If the process list cannot be read, the error is written to the console and
        /// false is returned.
        /// </summary>
        private static bool CheckOpenstaandeApplicaties()
        {
            try
            {
                return Process.GetProcesses().Any(process =>
                (process.ProcessName.Contains("PM-Installer") || process.ProcessName.Contains("PM_Installer"))
                && !process.ProcessName.Contains("vshost"));
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
            }

            return false;
        }

        /// <summary>
        /// Resolves both paths to absolute form and checks that the candidate lies under the base
        /// folder. For base "C:\App", a candidate "C:\App\..\x.dll" resolves to "C:\x.dll" and
        /// fails, while "C:\App\sub\x.dll" passes.
        /// </summary>
        private static bool IsInFolder(string baseFolder, string candidate)
        {
            try
            {
                // The appended separator stops a sibling folder from passing as a prefix, so
                // "C:\AppX\a.dll" does not match "C:\App\".
                string fullBase = Path.GetFullPath(baseFolder).TrimEnd('\\', '/') + Path.DirectorySeparatorChar;
                // De paden worden met "\\" samengesteld; onder Mono is dat geen mapscheidingsteken.
                string full = Path.GetFullPath(candidate.Replace('\\', Path.DirectorySeparatorChar));
                // Compares case-insensitively, in line with Windows paths. Any path that
                // GetFullPath rejects yields false in the catch.
                return full.StartsWith(fullBase, StringComparison.OrdinalIgnoreCase);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Returns false only when the file exists, loads, and its Table/HideJN element contains
        /// exactly "Ja", case-sensitive. A missing file, an unreadable file or any other value
        /// shows the warning.
        /// </summary>
        private static bool ShowAntivirusWarning()
        {
            string WarningFile = Path.GetDirectoryName(Application.ExecutablePath).ToString() + "\\PMVirusWarning.xml";

            if (!File.Exists(WarningFile))
            {
                return true;
            }

            try
            {
                XmlDocument doc = new XmlDocument();
                using (var fileInput = new FileStream(WarningFile, FileMode.Open, FileAccess.Read))
                {
                    doc.Load(fileInput);

                    string hide = doc.SelectSingleNode("//Table/HideJN")?.InnerText;
                    return !String.Equals(hide, "Ja");
                }
            }
            catch
            {
                return true;
            }
        }

        private static bool CheckRightsOnFolder(string folderPath)
        {
            try
            {
                // Reads the folder's explicit and inherited rules, mapped to account names, and
                // returns true as soon as at least one of them is an Allow rule, whatever rights
                // that rule grants.
                return (from AuthorizationRule rule in Directory.GetAccessControl(folderPath).GetAccessRules(true, true,
                    typeof(NTAccount))
                        select rule as FileSystemAccessRule
                    into accessRule
                        where accessRule.AccessControlType == AccessControlType.Allow
                        select accessRule).Any();
            }
            catch (PlatformNotSupportedException)
            {
                // Mono kent geen ACL's: daar zegt het alleen-lezen-kenmerk van de map of de gebruiker mag schrijven.
                return (new DirectoryInfo(folderPath).Attributes & FileAttributes.ReadOnly) == 0;
            }
            catch
            {
                // Any other failure, such as a missing folder or denied ACL read, counts as no
                // rights.
                return false;
            }
        }

        // File writer.
        private void Schrijf(DataTable xml, string fl)
        {
            // Copies the schema with Clone, then copies the values row by row into a fresh table.
            // Select() with no filter leaves out deleted rows, so only live records are written.
            DataTable xmlEnd = xml.Clone();
            DataRow[] rows = xml.Select();
            for (int i = 0; i < rows.Length; i++)
            {
                DataRow r = xmlEnd.NewRow();
                // ItemArray.Length is the column count, so every column of the new row is copied.
                for (int j = 0; j < r.ItemArray.Length; j++)
                {
                    r[j] = rows[i][j];
                }

                xmlEnd.Rows.Add(r);
            }

            try
            {
                // Overwrites the record file in full. A denied write ends the process with code 1;
                // other exceptions are not caught here.
                xmlEnd.WriteXml(fl);
            }
            catch (UnauthorizedAccessException ex)
            {
                var currentPath = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                string mess = "Er is een fout opgetreden bij schrijven van het bestand 'PM-InstalledDLLs.xml'. " + System.Environment.NewLine +
"Of u heeft wellicht geen toegang tot de betreffende bestanden op '" + currentPath + "'. " + System.Environment.NewLine +
System.Environment.NewLine +
"Neem contact op met uw systeembeheerder om de juiste rechten te krijgen of meld u aan als beheerder op deze computer." + System.Environment.NewLine +
System.Environment.NewLine +
"DE APPLICATIE WORDT NU GESLOTEN!" +
System.Environment.NewLine +
System.Environment.NewLine +
System.Environment.NewLine +
System.Environment.NewLine +
"Details van deze foutmelding :";

                if (ex.InnerException != null)
                {
                    mess = mess + System.Environment.NewLine + "(" + ex.Source + " :  : " + ex.ToString() + ")";
                }

                foreach (DictionaryEntry de in ex.Data)
                {
                    mess = mess + System.Environment.NewLine + "* " + de.Key.ToString() + " - " + de.Value.ToString();
                }

                System.Windows.Forms.MessageBox.Show(mess);
                Cursor = Cursors.Default;
                this.Close();

                Environment.Exit(1);
            }

            xmlEnd.Dispose();
        }

        /// <summary>
        /// Disposes the designer container, which owns the tooltip, before the base form cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout of the image panel and a borderless, centred window. The line that
        /// matters for behaviour is the Load subscription, which starts the whole update once the
        /// form is shown.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UpdateManager));
            this.panel1 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(405, 86);
            this.panel1.TabIndex = 7;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.Location = new System.Drawing.Point(-548, 250);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(0, 25);
            this.label2.TabIndex = 9;
            // 
            // toolTip1
            // 
            this.toolTip1.AutoPopDelay = 7000;
            this.toolTip1.InitialDelay = 500;
            this.toolTip1.IsBalloon = true;
            this.toolTip1.ReshowDelay = 100;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
            this.pictureBox1.Location = new System.Drawing.Point(-1, -1);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(408, 90);
            this.pictureBox1.TabIndex = 10;
            this.pictureBox1.TabStop = false;
            // 
            // UpdateManager
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.ClientSize = new System.Drawing.Size(404, 85);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximumSize = new System.Drawing.Size(1040, 740);
            this.Name = "UpdateManager";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "PM-UpdateManager v9";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
