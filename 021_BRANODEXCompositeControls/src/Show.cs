using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows;
using System.Diagnostics;
using System.Windows.Input;
using BRANODEX.Configuration;
using System.Windows.Interop;
using WinForms = System.Windows.Forms;
using Setter = BRANODEX.Configuration.Setter;

namespace BRANODEX.CompositeControls
{
    public class Show
    {
        public static Show Dialog { get; }

        static Show()
        {
            Dialog = new Show();
        }

        private Show()
        {
            DoNotShowAnymore = false;
            AlwaysSameAnswer = false;
        }

        public bool DoNotShowAnymore { get; private set; }

        public bool AlwaysSameAnswer { get; private set; }
        public string[] Files { get; private set; }
        public string File { get; private set; }

        public string Folder { get; private set; }
        public string DefaultFolder { get; private set; }

        #region Dialogs

        public MessageBoxResult Information(string Message, Window Owner = null)
        {
            return Information(Message, "Mededeling", "", true, Owner);
        }

        public MessageBoxResult Information(string Message, string Title, Window Owner)
        {
            return Information(Message, Title, "", true, Owner);
        }

        public MessageBoxResult Information(string Message, string Title, string SubTitle, Window Owner)
        {
            return Information(Message, Title, SubTitle, true, Owner);
        }

        public MessageBoxResult Information(string Message, string Title, string SubTitle, bool ShowDoNotAskAnymore, Window Owner)
        {
            DoNotShowAnymore = false;
            AlwaysSameAnswer = false;
            var win = new frmMessageBoxInfo(Message, frmMessageBoxInfo.ShowButton.OK) { Titel = Title, SubTitel = SubTitle, bShowDoNotAskAnymore = ShowDoNotAskAnymore };
            Window owner = Owner ?? Application.Current?.MainWindow;
            if (owner != null && win != owner && owner.IsActive)
            {
                win.Owner = owner;
                owner.Opacity = 0.8;
            }
            else
            {
                win.Topmost = true;
            }
            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;
            win.ShowDialog();
            if (owner != null && win != owner)
            {
                owner.Opacity = 1;
            }
            DoNotShowAnymore = win.bDoNotAskAnymore;
            Mouse.OverrideCursor = oldCursor; return MessageBoxResult.OK;
        }

        public MessageBoxResult Error(string FaultMessage, Window Owner = null)
        {
            return Error(FaultMessage, null, false, Owner);
        }

        public MessageBoxResult Error(string FaultMessage, string FaultReport, Window Owner = null)
        {
            return Error(FaultMessage, FaultReport, true, Owner);
        }

        public MessageBoxResult Error(string FaultMessage, string FaultReport, bool CanSend, Window Owner)
        {
            DoNotShowAnymore = false;
            AlwaysSameAnswer = false;
            var win = new frmMessageBoxError(FaultMessage, FaultReport) { sendReport = CanSend };
            Window owner = Owner ?? Application.Current?.MainWindow;
            if (owner != null && win != owner && owner.IsActive)
            {
                win.Owner = owner;
                owner.Opacity = 0.8;
            }
            else
            {
                win.Topmost = true;
            }
            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;
            win.ShowDialog();
            if (owner != null)
            {
                owner.Opacity = 1;
            }
            Mouse.OverrideCursor = oldCursor;
            return MessageBoxResult.OK;
        }



        public MessageBoxResult Question(string Message, MessageBoxButton Buttons, Window Owner)
        {
            return Question(Message, new QuestionProperties(), Buttons, Owner);
        }

        public MessageBoxResult Question(string Message, Window Owner)
        {
            return Question(Message, new QuestionProperties(), Owner);
        }

        public MessageBoxResult Question(string Message, QuestionProperties Properties, Window Owner)
        {
            return Question(Message, Properties, MessageBoxButton.YesNoCancel, Owner);
        }

        public MessageBoxResult Question(string Message, QuestionProperties Properties, MessageBoxButton Buttons, Window Owner = null)
        {
            Question win = new Question(Message, Properties, Buttons);
            Window owner = Owner ?? Application.Current?.MainWindow;
            if (owner != null && win != owner && owner.IsActive)
            {
                win.Owner = owner;
                owner.Opacity = 0.8;
            }
            else
            {
                win.Topmost = true;
            }
            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;
            win.ShowDialog();

            if (owner != null && win != owner)
            {
                owner.Opacity = 1;
            }
            DoNotShowAnymore = win.DontAskAnymore;
            AlwaysSameAnswer = win.SameAnswerForAll;
            Mouse.OverrideCursor = oldCursor;
            return win.QuestionResult == MessageBoxResult.OK|| win.QuestionResult == MessageBoxResult.Yes? MessageBoxResult.OK: win.QuestionResult;
        }

        public MessageBoxResult Configuratie(Window owner)
        {
            if (owner == null)
            {
                if (Application.Current?.MainWindow != null)
                {
                    owner = Application.Current.MainWindow;
                }
            }
            var raise = ConfigService.Current.RaiseException;
            ConfigService.Current.RaiseException = false;

            // eerst controleer licentielocatie
            if (!System.IO.File.Exists(ConfigService.Current.LicenseFile))
            {
                var pathWindow = new SelectLicensePath();
                var res = pathWindow.ShowDialog();
                ConfigService.Current.RaiseException = raise;
                return res == true ? MessageBoxResult.OK : MessageBoxResult.Cancel;
            }

            // controleer serverinstellingen
            var serverpath = ConfigService.Current.ServerPath;
            var fn = Directory.Exists(serverpath) ? System.IO.Path.Combine(serverpath, @"ServerInstellingen.xml") : null;
            bool isChanged = false;
            if (!System.IO.File.Exists(fn))
            {
                var selpath = new SelectServerInstellingenPath(owner);
                if (selpath.ShowDialog() != true)
                {
                    ConfigService.Current.RaiseException = raise;
                    return MessageBoxResult.Cancel;
                }
                isChanged = true;
            }

            // controleer databaseconfiguratie
            var db = DatabaseHelper.GetDatabase(ConfigService.Current.DataBaseDetails);
            if (db?.DatabaseInfo == null || db.DatabaseType != DatabaseType.Version10Database && db.DatabaseType != DatabaseType.Version9Database)
            {
                var win = new SelectDatabase(owner, db);
                if (win.ShowDialog() != true)
                {
                    ConfigService.Current.RaiseException = raise;
                    if (isChanged == true)
                    {
                        return MessageBoxResult.OK;
                    }
                    return MessageBoxResult.Cancel;
                }
                isChanged = true;
            }

            // controleer paden
            db = DatabaseHelper.GetDatabase(ConfigService.Current.DataBaseDetails);
            if (db.DatabaseType == DatabaseType.Version10Database)
            {
                // eerst controleer  de verplichte paden
                if (string.IsNullOrWhiteSpace(ConfigService.Current.DigitaalDossier) || !Directory.Exists(ConfigService.Current.DigitaalDossier))
                {
                    // pad bestaat niet
                    var win = new SelectDigitaalDossierPath { Owner = owner };
                    if (win.ShowDialog() != true)
                    {
                        ConfigService.Current.RaiseException = raise;
                        if (isChanged == true)
                        {
                            return MessageBoxResult.OK;
                        }
                        return MessageBoxResult.Cancel;
                    }
                    isChanged = true;
                }
                var pathwin = new PathSettings(owner);
                pathwin.Validate();
                if (pathwin.Errors != null && pathwin.Errors.Count > 0)
                {
                    // onvolledige pathsettings
                    if (pathwin.ShowDialog() != true)
                    {
                        ConfigService.Current.RaiseException = raise;
                        if (isChanged == true)
                        {
                            return MessageBoxResult.OK;
                        }
                        return MessageBoxResult.Cancel;
                    }
                    isChanged = true;
                }
                ConfigService.Current.RaiseException = raise;
                if (isChanged == true)
                {
                    return MessageBoxResult.OK;
                }
                return MessageBoxResult.Cancel;
            }
            else
            {
                var win = new PathSettings(owner);
                var res = win.ShowDialog();
                db = DatabaseHelper.GetDatabase(ConfigService.Current.DataBaseDetails);
                if (db?.DatabaseInfo != null && db.DatabaseType == DatabaseType.Version9Database)
                {
                    db.UpdateServerPath(ConfigService.Current.ServerPath);
                }
                ConfigService.Current.RaiseException = raise;
                return res == true || isChanged == true ? MessageBoxResult.OK : MessageBoxResult.Cancel;
            }
        }

        public List<string> GetConfiguratieErrors()
        {
            var pathwin = new PathSettings(null);

            pathwin.Validate();
            return pathwin.Errors.ToList();
        }

        public MessageBoxResult ConfigureerDatabase(Window owner)
        {
            if (owner == null)
            {
                if (Application.Current?.MainWindow != null)
                {
                    owner = Application.Current.MainWindow;
                }
            }
            var win = new SelectDatabase(owner);
            if (win.ShowDialog() != true)
            {
                return MessageBoxResult.Cancel;
            }
            return MessageBoxResult.OK;
        }



        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een map kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectMapDialog(string Pad = null, Window owner = null, Setter setter = null)
        {
            Files = null;
            File = null;
            Folder = null;
            DefaultFolder = Directory.Exists(Pad) ? Pad : System.Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            if (setter != null)
            {
                DefaultFolder = ConfigService.Current.GetVariable(setter.Section, setter.SubSection, setter.Variable, DefaultFolder);
            }
            var chooseMapWindows = new WinForms.FolderBrowserDialog
            {
                SelectedPath = Pad,
                Description = "Selecteer de gewenste map",
                ShowNewFolderButton = true
            };
            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;

            WinForms.DialogResult result;
            if (owner != null)
            {
                result = chooseMapWindows.ShowDialog(owner.GetWin32Window());
            }
            else if (Application.Current?.MainWindow != null)
            {
                result = chooseMapWindows.ShowDialog(Application.Current?.MainWindow.GetWin32Window());
            }
            else
            {
                result = chooseMapWindows.ShowDialog();
            }

            Mouse.OverrideCursor = oldCursor;

            if (result == WinForms.DialogResult.OK)
            {
                var di = new DirectoryInfo(chooseMapWindows.SelectedPath);
                DefaultFolder = di.FullName;
                Folder = di.FullName;
                if (setter != null)
                {
                    ConfigService.Current.SetVariable(setter, DefaultFolder);
                }
                return MessageBoxResult.OK;
            }

            return MessageBoxResult.Cancel;
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker n bestand kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectFilesDialog(string Pad, string[] ExtensieFilter, Window owner = null, Setter setter = null)
        {
            return SelectFilesDialog(Pad, ExtensieFilter, "Selecteer", "Document selecteren", owner, setter);
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker n bestand kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="ButtonText">De te weergeven tekst op de knop</param>
        /// <param name="TitleText">De te weergeven tekst in de titelbalk</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectFilesDialog(string Pad, string[] ExtensieFilter, string ButtonText, string TitleText, Window owner = null, Setter setter = null)
        {
            Files = null;
            File = null;
            Folder = null;
            DefaultFolder = Directory.Exists(Pad) ? Pad : System.Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            if (setter != null)
            {
                DefaultFolder = ConfigService.Current.GetVariable(setter.Section, setter.SubSection, setter.Variable, DefaultFolder);
            }
            var chooseFilesWindows = new WinForms.OpenFileDialog
            {
                Multiselect = true
            };
            if (!ConfigService.Current.IsTerminalServerSession)
            {
                chooseFilesWindows.InitialDirectory = Pad;
            }
            if (ExtensieFilter != null)
            {
                chooseFilesWindows.Filter = string.Join("|", ExtensieFilter.Select(extension => extension + " bestanden|*." + extension));
                chooseFilesWindows.DefaultExt = ExtensieFilter[0];
            }
            chooseFilesWindows.ValidateNames = true;
            chooseFilesWindows.CheckFileExists = true;
            chooseFilesWindows.CheckPathExists = true;
            chooseFilesWindows.Title = TitleText;

            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;

            WinForms.DialogResult result;
            if (owner != null)
            {
                result = chooseFilesWindows.ShowDialog(owner.GetWin32Window());
            }
            else if (Application.Current?.MainWindow != null)
            {
                result = chooseFilesWindows.ShowDialog(Application.Current?.MainWindow.GetWin32Window());
            }
            else
            {
                result = chooseFilesWindows.ShowDialog();
            }


            Mouse.OverrideCursor = oldCursor;

            if (result == WinForms.DialogResult.OK)
            {
                Files = new string[chooseFilesWindows.FileNames.Length];
                for (int i = 0; i < chooseFilesWindows.FileNames.Length; i++)
                {
                    var fi = new FileInfo(chooseFilesWindows.FileNames[i]);
                    if (i == 0)
                    {
                        DefaultFolder = fi.Directory?.FullName;
                    }
                    Files[i] = fi.FullName;
                }
                if (setter != null)
                {
                    ConfigService.Current.SetVariable(setter, DefaultFolder);
                }
                return MessageBoxResult.OK;
            }

            return MessageBoxResult.Cancel;
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een enkel bestand kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectFileDialog(string Pad=null, Window owner = null, Setter setter = null)
        {
            return SelectFileDialog(Pad, null, owner, setter);
        }


        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een enkel bestand kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectFileDialog(string Pad, string[] ExtensieFilter, Window owner = null, Setter setter = null)
        {
            return SelectFileDialog(Pad, ExtensieFilter, "Selecteer", "Document selecteren", owner,setter);
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker n bestand kan selecteren
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="ButtonText">De te weergeven tekst op de knop</param>
        /// <param name="TitleText">De te weergeven tekst in de titelbalk</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SelectFileDialog(string Pad, string[] ExtensieFilter, string ButtonText, string TitleText, Window owner = null, Setter setter = null)
        {
            Files = null;
            File = null;
            Folder = null;
            DefaultFolder = Directory.Exists(Pad) ? Pad : System.Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            if (setter != null)
            {
                DefaultFolder = ConfigService.Current.GetVariable(setter.Section, setter.SubSection, setter.Variable, DefaultFolder);
            }
            var chooseFileWindows = new WinForms.OpenFileDialog
            {
                Multiselect = false
            };
            if (!ConfigService.Current.IsTerminalServerSession)
            {
                chooseFileWindows.InitialDirectory = Pad;
            }
            if (ExtensieFilter != null)
            {
                chooseFileWindows.Filter = string.Join("|", ExtensieFilter.Select(extension => extension + " bestanden|*." + extension));
                chooseFileWindows.DefaultExt = ExtensieFilter[0];
            }
            chooseFileWindows.ValidateNames = true;
            chooseFileWindows.CheckFileExists = true;
            chooseFileWindows.CheckPathExists = true;
            chooseFileWindows.Title = TitleText;

            var oldcursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;

            WinForms.DialogResult result;
            if (owner != null)
            {
                result = chooseFileWindows.ShowDialog(owner.GetWin32Window());
            }
            else if (Application.Current?.MainWindow != null)
            {
                result = chooseFileWindows.ShowDialog(Application.Current?.MainWindow.GetWin32Window());
            }
            else
            {
                result = chooseFileWindows.ShowDialog();
            }


            Mouse.OverrideCursor = oldcursor;

            if (result == WinForms.DialogResult.OK)
            {
                var fi = new FileInfo(chooseFileWindows.FileName);
                File = fi.FullName;
                DefaultFolder = fi.Directory?.FullName;
                if (setter != null)
                {
                    ConfigService.Current.SetVariable(setter, DefaultFolder);
                }
                return MessageBoxResult.OK;
            }

            return MessageBoxResult.Cancel;
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een enkel bestand kan selecteren om op op te slaan
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="Overwrite">Geldt het om te overschrijven?</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SaveFileDialog(string Pad, string[] ExtensieFilter, bool Overwrite = false,Window owner=null, Setter setter=null)
        {
            return SaveFileDialog(Pad,null, ExtensieFilter, Overwrite,owner,setter);
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een enkel bestand kan selecteren om op op te slaan
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="DocumentNaam">De initiële documentnaam</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="Overwrite">Geldt het om te overschrijven?</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SaveFileDialog(string Pad, string DocumentNaam, string[] ExtensieFilter, bool Overwrite = false,Window owner=null, Setter setter=null)
        {
            return SaveFileDialog(Pad, DocumentNaam, ExtensieFilter, "Opslaan", "Document opslaan", Overwrite,owner,setter);
        }

        /// <summary>
        /// Toont een dialoogvenster waarin de gebruiker een enkel bestand kan selecteren om op op te slaan
        /// </summary>
        /// <param name="Pad">De initiële map</param>
        /// <param name="DocumentNaam">De initiële documentnaam</param>
        /// <param name="ExtensieFilter">Een array van aan te bieden extensies bvb {"pdf"} of {"rtf","doc"}</param>
        /// <param name="ButtonText">De te weergeven tekst op de knop</param>
        /// <param name="TitleText">De te weergeven tekst in de titelbalk</param>
        /// <param name="Overwrite">Geldt het om te overschrijven?</param>
        /// <param name="owner">Optioneel: Het te gebruiken venster</param>
        /// <param name="setter">> Het te updaten configuratie item</param>
        /// <returns>MessageBoxResult.OK tenzij de gebruiker op [Annuleren] heeft gedrukt</returns>
        public MessageBoxResult SaveFileDialog(string Pad, string DocumentNaam, string[] ExtensieFilter, string ButtonText, string TitleText, bool Overwrite = false,  Window owner=null, Setter setter=null)
        {
            Files = null;
            File = null;
            Folder = null;
            DefaultFolder = Directory.Exists(Pad) ? Pad : System.Environment.GetFolderPath(Environment.SpecialFolder.Personal);
            if (setter != null)
            {
                DefaultFolder = ConfigService.Current.GetVariable(setter.Section, setter.SubSection, setter.Variable, DefaultFolder);
            }
            var chooseFolderWindows = new WinForms.SaveFileDialog();
            if (!ConfigService.Current.IsTerminalServerSession)
            {
                chooseFolderWindows.InitialDirectory = Pad;
            }
            if (ExtensieFilter != null)
            {
                chooseFolderWindows.Filter = string.Join("|", ExtensieFilter.Select(extension => extension + " bestanden|*." + extension));
                chooseFolderWindows.DefaultExt = ExtensieFilter[0];
            }

            chooseFolderWindows.ValidateNames = true;
            chooseFolderWindows.CheckFileExists = false;
            chooseFolderWindows.CheckPathExists = true;
            chooseFolderWindows.OverwritePrompt = true;
            chooseFolderWindows.Title = TitleText;
            chooseFolderWindows.FileName = DocumentNaam;

            var oldCursor = Mouse.OverrideCursor;
            Mouse.OverrideCursor = null;

            WinForms.DialogResult result;
            if (owner != null)
            {
                result = chooseFolderWindows.ShowDialog(owner.GetWin32Window());
            }
            else if (Application.Current?.MainWindow != null)
            {
                result = chooseFolderWindows.ShowDialog(Application.Current?.MainWindow.GetWin32Window());
            }
            else
            {
                result = chooseFolderWindows.ShowDialog();
            }


            Mouse.OverrideCursor = oldCursor;
            if (result == WinForms.DialogResult.OK)
            {
                var fi = new FileInfo(chooseFolderWindows.FileName);
                File = fi.FullName;
                DefaultFolder = fi.Directory?.FullName;
                if (setter != null)
                {
                    ConfigService.Current.SetVariable(setter, DefaultFolder);
                }
                return MessageBoxResult.OK;
            }

            return MessageBoxResult.Cancel;
        }

        public void OpenDocument(string Document)
        {
            var fi = new FileInfo(Document);
            if (fi.Exists)
            {
                var oldCursor = Mouse.OverrideCursor;
                Mouse.OverrideCursor = null;
                if (fi.Extension.IndexOf("pdf", StringComparison.InvariantCultureIgnoreCase) > -1)
                {
                    var wpfViewer = new WpfViewer(fi.FullName);
                    wpfViewer.Show();
                }
                else
                {
                    System.Diagnostics.Process.Start(fi.FullName);
                }
                Mouse.OverrideCursor = oldCursor;
            }
        }
        #endregion
    }
}
