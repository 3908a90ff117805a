/*
 * Replaces an old report desktop shortcut once per user, creates the current one, and brings
 * stored passwords up to the latest encryption scheme. UpdateDesktopForPMReport10 uses a per-user
 * registry value as a one-time flag. It calls RemoveOldPM_ReportShortCut on the Desktop folder and
 * calls CreateShortCutOnDesktopPM_Report10 only if something was deleted. UpdateEncryption
 * re-saves the database password when it is plain or in an older scheme, then
 * UpdateEncryptionEmployees re-encrypts the tblPersoneelEigen password column and stores an
 * "Encryption" marker so later runs stop early. The remaining helpers check db_owner membership
 * and show a message before ending the process.
 */
using IWshRuntimeLibrary;
using Microsoft.Win32;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Security.Cryptography;
using BRANODEX.Services;
using System;
using System.Data.Odbc;
using System.Data;
using System.Linq;
using System.Windows;
using UserInterface.MVVM;
using System.Text;
using System.Windows.Controls;
using System.Windows.Shapes;
using System.IO;

namespace BusinessLogic
{
    public partial class InitializationService
    {

        /// <summary>
        /// Oude BRANODEX-Report snelkoppeling op het bureaublad eenmalig vervangen door een nieuwe.
        /// </summary>
        public bool UpdateDesktopForPMReport10()
        {
            bool DeletedUnsafeShortcut = false;
            // Opened writable (second argument true) because the flag value is written below; a
            // missing key is created, so regkey is not null past this block.
            RegistryKey regkey = Registry.CurrentUser.OpenSubKey(@"Software\WelraLor\BRANODEX-Report", true);
            if (regkey == null)
            {
                regkey = Registry.CurrentUser.CreateSubKey(@"Software\WelraLor\BRANODEX-Report");
                regkey.Flush();

            }

            // Only the presence of the value is checked, not its content; once it is set, the
            // replacement is not tried again for this user, whether or not anything was deleted.
            if (regkey.GetValue("OudeSnelkoppelingVerwijderd", null) == null)
            {
                DeletedUnsafeShortcut = RemoveOldPM_ReportShortCut("Desktop", false);
                // A new shortcut is created only when an old one was removed, so users who never
                // had the old shortcut don't get one added.
                if (DeletedUnsafeShortcut)
                    CreateShortCutOnDesktopPM_Report10();
                regkey.SetValue("OudeSnelkoppelingVerwijderd", "1", RegistryValueKind.String);
            }

            // True means at least one old shortcut matched; it does not tell whether the new
            // shortcut was created.
            return DeletedUnsafeShortcut;

        }


        /// <summary>
        /// Verwijderen oude snelkoppeling
        /// </summary>
        public bool RemoveOldPM_ReportShortCut(string Location, bool LoopFolders)
        {

            bool DeletedShortCut = false;
            try
            {
                WshShell shell = new WshShell();
                // SpecialFolders.Item takes its key by ref as an object, so the name is boxed
                // first; Location is a special-folder name such as "Desktop", not a path.
                object specialFolder = Location;
                DirectoryInfo folder = new DirectoryInfo(Convert.ToString(shell.SpecialFolders.Item(ref specialFolder)));

                // Only the top level of the folder is scanned, and the extension test is
                // case-sensitive, so a ".LNK" file is not looked at.
                foreach (FileInfo fileInfo in folder.GetFiles().Where(f => f.Extension == ".lnk"))
                {
                    try
                    {
                        IWshShortcut link = (IWshShortcut)shell.CreateShortcut(fileInfo.FullName);
                        // A shortcut without a usable target can make these path calls throw; the
                        // inner catch then skips just that file.
                        string CurrentShortCutDirectoryName = System.IO.Path.GetDirectoryName(link.TargetPath);

                        string CurrentWorkingDirectory = link.WorkingDirectory;
                        string CurrentExtension = System.IO.Path.GetExtension(link.TargetPath.ToString());

                        string CurrentTitle = System.IO.Path.GetFileNameWithoutExtension(link.TargetPath.ToString());


                        // All three tests ignore case: the target must sit directly in the
                        // configured report folder, be an .xlt or .xltm template, and be named
                        // "pm-report 80" or "pm-report 70". Example: ReportPath\PM-Report 80.xltm
                        // matches, a copy in a subfolder does not.
                        if (CurrentShortCutDirectoryName.ToLower() == BRANODEX.Configuration.ConfigService.Current.ReportPath.ToLower())
                        {
                            if (CurrentExtension.ToLower() == ".xlt" || CurrentExtension.ToLower() == ".xltm")
                            {
                                if (CurrentTitle.ToLower() == "pm-report 80" || CurrentTitle.ToLower() == "pm-report 70")
                                {
                                    // Set before the delete is tried, so the result is true even
                                    // if File.Delete fails; the loop continues, so several
                                    // matching shortcuts can be removed.
                                    DeletedShortCut = true;
                                    try
                                    {
                                        System.IO.File.Delete(fileInfo.FullName);
                                    }
                                    catch { }
                                }
                            }

                        }
                    }
                    catch { }

                }

            }
            catch { }

            return DeletedShortCut;
        }


        /// <summary>
        /// Aanmaken BRANODEX-Report snelkoppeling op het bureaublad van de gebruiker.
        /// </summary>

        public bool CreateShortCutOnDesktopPM_Report10()
        {
            bool shortcutmade = false;
            try
            {

                WshShell shell = new WshShell();

                // An existing "BRANODEX-Report.lnk" is never overwritten; the method then returns
                // false.
                object desktop = @"Desktop";
                // The desktop path comes from the shell's special folder list, so it follows the
                // current user.
                string location = Convert.ToString(shell.SpecialFolders.Item(ref desktop)) + @"\BRANODEX-Report.lnk";


                if (!System.IO.File.Exists(location))
                {
                    // CreateShortcut only builds the shortcut object; nothing is written to disk
                    // until Save.
                    IWshShortcut link = (IWshShortcut)shell.CreateShortcut(location);
                    // Target, working directory and icon are all built from the configured report
                    // path, so the shortcut opens the current template from that folder.
                    link.TargetPath = BRANODEX.Configuration.ConfigService.Current.ReportPath + @"\BRANODEX-Report.xltm";
                    // WindowStyle 1 opens the target in a normal window.
                    link.WindowStyle = 1;
                    link.Description = "BRANODEX-Report";
                    link.WorkingDirectory = BRANODEX.Configuration.ConfigService.Current.ReportPath;
                    link.IconLocation = BRANODEX.Configuration.ConfigService.Current.ReportPath + @"\BRANODEX-ReportBureaublad.ico";
                    link.Arguments = "";
                    link.Save();
                    shortcutmade = true;
                }
                else
                {
                    shortcutmade = false;
                }
            }
            catch
            {
                // Any failure while building or saving gives false, the same result as an existing
                // shortcut.
                shortcutmade = false;
            }

            return shortcutmade;

        }

        public void UpdateEncryption()
        {
            try
            {
                // With a trusted connection the password step is skipped; the employee step below
                // still runs.
                if (!ConfigService.Current.ServerSettings.GetDatabaseIsTrustedConnection())
                {
                    var password = ConfigService.Current.ServerSettings.GetDatabasePassword();
                    // Three cases: decryptable and current is left alone; decryptable but older is
                    // decrypted and the plain text passed to SetDatabasePassword; not decryptable
                    // is taken as plain text and passed unchanged.
                    if (EncryptionService.CanDecryptString(password))
                    {
                        if (!EncryptionService.IsLatestEncryption(password))
                        {
                            password = EncryptionService.DecryptString(password);
                            ConfigService.Current.ServerSettings.SetDatabasePassword(password);
                        }
                    }
                    else
                    {
                        ConfigService.Current.ServerSettings.SetDatabasePassword(password);
                    }
                }

                // Placed outside the password check so employee passwords are handled for trusted
                // connections too; an exception above skips this call.
                UpdateEncryptionEmployees();

            }
            catch
            {

            }
        }

        private void UpdateEncryptionEmployees()
        {
            try
            {
                // The "Encryption" setting is a marker: if it already holds a value in the latest
                // scheme, the conversion has run and is skipped.
                var encrypt = BRANODEX.Services.InstellingenService.Current.GetInstelling("Encryption");
                if (EncryptionService.IsLatestEncryption(encrypt))
                    return;

                DataBase Adm = new DataBase(ConfigService.Current.OdbcConnectionString);

                // Without the table or column there is nothing to convert; the marker is not
                // written, so these checks repeat on the next run.
                if (!Adm.TableExists("tblPersoneelEigen"))
                    return;

                if (!Adm.ColumnExists("tblPersoneelEigen", "password"))
                    return;

                // Widened before any update so the longer encrypted strings fit; NOT NULL is
                // restored at the end.
                Adm.ExecSQL("ALTER TABLE tblPersoneelEigen ALTER COLUMN password nvarchar(512) NULL;");

                StringBuilder sb = new StringBuilder();
                // Updates are collected as SQL text while reading and run as one batch after the
                // reader is closed.
                using (OdbcDataReader rd = Adm.GetReader("SELECT PersoonID, password FROM tblPersoneelEigen;"))
                {
                    if ((rd != null) && !rd.IsClosed)
                    {
                        while (rd.Read())
                        {
                            // NULL is read as an empty string, so every converted row gets a
                            // non-null value, which lets NOT NULL be restored below.
                            string password = rd.IsDBNull(1) ? string.Empty : rd.GetString(1);

                            // Rows already in the latest scheme are left out; others are decrypted
                            // when possible (older scheme) or else taken as plain text, then
                            // encrypted with the current scheme.
                            if (!EncryptionService.IsLatestEncryption(password))
                            {
                                if (EncryptionService.CanDecryptString(password))
                                {
                                    password = EncryptionService.DecryptString(password);
                                }
                                password = EncryptionService.EncryptString(password);

                                int personeelID = rd.GetInt32(0);

                                // Single quotes are doubled to keep the value inside the SQL
                                // literal, e.g. ab'c is written as 'ab''c'; the ID is an integer.
                                sb.AppendLine($"UPDATE tblPersoneelEigen SET password = '{password?.Replace("'", "''")}' WHERE (PersoonID = {personeelID});");
                            }
                        }

                        rd.Close();
                    }
                }

                // With no rows to convert no UPDATE is sent, but the column change and the marker
                // are still applied.
                if (sb.Length > 0)
                {
                    var sql = sb.ToString();
                    Adm.ExecSQL(sql);
                }

                Adm.ExecSQL("ALTER TABLE tblPersoneelEigen ALTER COLUMN password nvarchar(512) NOT NULL;");

                // The marker is a fixed text encrypted with the current scheme; later runs only
                // check which scheme it uses.
                encrypt = EncryptionService.EncryptString("WelraLor Software B.V.");
                BRANODEX.Services.InstellingenService.Current.SetInstelling("Encryption", encrypt, "");
            }
            catch
            {

            }
        }


        private bool BGetDBOwner()
        {
            bool blnIsDBOwner = false;
            try
            {
                DataBase Adm = new DataBase(ConfigService.Current.OdbcConnectionString);
                // IS_ROLEMEMBER gives 1 when the current login is in db_owner, 0 when not, and
                // NULL when it cannot tell.
                string odbcSQL = " SELECT IS_ROLEMEMBER ('db_owner') AS VALUE";
                var dr = Adm.GetRecord(odbcSQL);
                if (dr != null)
                {
                    // A NULL result makes Convert.ToBoolean throw, which the catch turns into
                    // false, as does any connection failure.
                    blnIsDBOwner = Convert.ToBoolean(dr["VALUE"]);
                }

            }
            catch
            {

            }
            return blnIsDBOwner;
        }

        /// <summary>
        /// Melding om de applicatie te sluiten. 
        /// </summary>
        private void CloseApplication()
        {
            string strMelding = "BRANODEX-Record dient uw database aan te passen aan de meest recente eisen, maar stelt vast dat de rechten van uw huidige SQL gebruikers-logon dit niet toestaan." + Environment.NewLine + Environment.NewLine + "Gelieve BRANODEX-Record eerst op te laten starten door een gebruiker met volledige schrijfrechten (= DB-Owner) en meld u daarna opnieuw aan." + Environment.NewLine + Environment.NewLine + "De huidige sessie wordt gesloten.";
            WindowService.Current.ShowErrorDialog(strMelding);
            // Ends the whole process with exit code 0 right after the dialog call, so code after a
            // call to this method does not run.
            Environment.Exit(0);
        }

    }
}
