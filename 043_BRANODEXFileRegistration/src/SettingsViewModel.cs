/*
 * Holds the document-registration settings that a settings dialog edits: record-file handling, a
 * nested DigiRecord settings view model, and Word, Excel and Outlook behaviour. Load reads every
 * value from the user settings, falling back to the matching Default constant, and Save writes the
 * backing fields back under the same keys. The nested view model is loaded, saved and reset
 * through its own commands at the same point in each sequence. Saving and restoring defaults can
 * each be cancelled by an event handler before anything changes. GetDefaultDirectoryPath is
 * separate from the dialog state: it builds a folder path from server settings for a relation and
 * mail flow.
 */
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.CompositeControls.Views;
using BRANODEX.Configuration;
using BRANODEX.File.DigiRecord;
using BRANODEX.File.RecordFile;
using BRANODEX.Services;
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.File.Registration
{
    /// <summary>
    /// Exposes each setting as a bindable property and each dialog action as a command; disposing
    /// it drops the commands and disposes the dialog header.
    /// </summary>
    public class SettingsViewModel : ViewModel, IDisposable
    {
        /// <summary>
        /// Each setting has three parts: a backing field, a Default constant used by Load, and a
        /// key string shared by Load and Save. A new setting needs all three plus lines in Load,
        /// Save and RestoreDefaultSettings.
        /// </summary>
        private bool _recordFileEnabled;
        private const bool DefaultRecordFileEnabled = true;
        private const string RecordFileEnabledKey = "File.DocumentRegistration.RecordFile.Enabled";

        private AllowExecute _recordFileSaveRevision;
        private const AllowExecute DefaultRecordFileSaveRevision = AllowExecute.Confirm;
        private const string RecordFileSaveRevisionKey = "File.DocumentRegistration.RecordFile.SaveRevision";

        private AllowExecute _recordFileDeleteSource;
        private const AllowExecute DefaultRecordFileDeleteSource = AllowExecute.No;
        private const string RecordFileDeleteSourceKey = "File.DocumentRegistration.RecordFile.DeleteSource";

        /// <summary>
        /// Nested view model whose own commands are invoked from Load, Save and
        /// RestoreDefaultSettings.
        /// </summary>
        private DigiRecord.SettingsViewModel _digiRecord;

        private AllowExecute _wordSaveBeforeRegistration;
        private const AllowExecute DefaultWordSaveBeforeRegistration = AllowExecute.Confirm;
        private const string WordSaveBeforeRegistrationKey = "File.DocumentRegistration.OfficeIntegration.Word.SaveBeforeRegistration";

        private bool _wordDisplayRegisteredMessage;
        private const bool DefaultWordDisplayRegisteredMessage = true;
        private const string WordDisplayRegisteredMessageKey = "File.DocumentRegistration.OfficeIntegration.Word.DisplayRegisteredMessage";

        private AllowExecute _wordOpenRegisteredDocumentAfterRegistration;
        private const AllowExecute DefaultWordOpenRegisteredDocumentAfterRegistration = AllowExecute.Confirm;
        private const string WordOpenRegisteredDocumentAfterRegistrationKey = "File.DocumentRegistration.OfficeIntegration.Word.OpenRegisteredDocumentAfterRegistration";

        private AllowExecute _excelSaveBeforeRegistration;
        private const AllowExecute DefaultExcelSaveBeforeRegistration = AllowExecute.Confirm;
        private const string ExcelSaveBeforeRegistrationKey = "File.DocumentRegistration.OfficeIntegration.Excel.SaveBeforeRegistration";

        private bool _excelDisplayRegisteredMessage;
        private const bool DefaultExcelDisplayRegisteredMessage = true;
        private const string ExcelDisplayRegisteredMessageKey = "File.DocumentRegistration.OfficeIntegration.Excel.DisplayRegisteredMessage";

        private AllowExecute _excelOpenRegisteredDocumentAfterRegistration;
        private const AllowExecute DefaultExcelOpenRegisteredDocumentAfterRegistration = AllowExecute.Confirm;
        private const string ExcelOpenRegisteredDocumentAfterRegistrationKey = "File.DocumentRegistration.OfficeIntegration.Excel.OpenRegisteredDocumentAfterRegistration";

        private AllowExecute _outlookRegisterOutgoing;
        private const AllowExecute DefaultOutlookRegisterOutgoing = AllowExecute.Confirm;
        private const string OutlookRegisterOutgoingKey = "File.DocumentRegistration.OfficeIntegration.Outlook.RegisterOutgoing";

        private bool _outlookDisplayRegisteredMessage;
        private const bool DefaultOutlookDisplayRegisteredMessage = true;
        private const string OutlookDisplayRegisteredMessageKey = "File.DocumentRegistration.OfficeIntegration.Outlook.DisplayRegisteredMessage";

        /// <summary>
        /// These keys are read from the server settings, not the user settings, and only by
        /// GetDefaultDirectoryPath; this class never writes them.
        /// </summary>
        private const string IncomingEmailDefaultPathKey = "RegisterDocument.DefaultPaths.EMailIn";
        private const string OutgoingEmailDefaultPathKey = "RegisterDocument.DefaultPaths.EMailUit";
        private const string IncomingPostalMailDefaultPathKey = "RegisterDocument.DefaultPaths.PostIn";
        private const string OutgoingPostalMailDefaultPathKey = "RegisterDocument.DefaultPaths.PostUit";
        private const string FaxDefaultPathKey = "RegisterDocument.DefaultPaths.Fax";
        private const string OtherDefaultPathKey = "RegisterDocument.DefaultPaths.Bestand";

        public SettingsViewModel()
        {
            DialogHeader = new DialogHeaderViewModel()
            {
                IconUri = LocalizationSource.Instance["FileSettingsWindow_DialogHeader_IconUri"],
                Title = LocalizationSource.Instance["FileSettingsWindow_DialogHeader_Title"]
            };

            // Must be created before Load runs, because Load executes DigiRecord.LoadCommand and
            // would fail on a null DigiRecord.
            DigiRecord = new DigiRecord.SettingsViewModel();

            // Commands are created before Load, and Load fills every property from stored settings
            // so the dialog opens on saved values.
            InitializeCommands();
            Load();
        }

        private void InitializeCommands()
        {
            // Each command ignores its parameter and just forwards to the private method of the
            // same purpose.
            LoadCommand = new RelayCommand((execute) =>
            {
                Load();
            });

            SaveCommand = new RelayCommand((execute) =>
            {
                Save();
            });

            CancelCommand = new RelayCommand((execute) =>
            {
                Cancel();
            });

            RestoreDefaultSettingsCommand = new RelayCommand((execute) =>
            {
                RestoreDefaultSettings();
            });

            LoginCommand = new RelayCommand((execute) =>
            {
                Login();
            });

            RecordFileSetDefaultFoldersCommand = new RelayCommand((execute) =>
            {
                RecordFileSetDefaultFolders();
            });
        }

        /// <summary>
        /// Only clears the command references; it is called from Dispose(true) and leaves the
        /// settings themselves untouched.
        /// </summary>
        private void DisposeCommands()
        {
            LoadCommand = null;
            SaveCommand = null;
            CancelCommand = null;
            RestoreDefaultSettingsCommand = null;
            LoginCommand = null;
            RecordFileSetDefaultFoldersCommand = null;
        }

        public DialogHeaderViewModel DialogHeader { get; }

        /// <summary>
        /// Computed on every read from the stored user settings; this class raises no change
        /// notification for it, so a binding is not refreshed after Login just because this value
        /// changed.
        /// </summary>
        public bool IsRecordAuthenticated
        {
            get
            {
                return ConfigService.Current.UserSettings.IsAuthenticated();
            }
        }

        public bool IsRecordFileEnabled
        {
            get { return _recordFileEnabled; }
            set { SetProperty(ref _recordFileEnabled, value); }
        }

        public AllowExecute RecordFileSaveRevision
        {
            get { return _recordFileSaveRevision; }
            set { SetProperty(ref _recordFileSaveRevision, value); }
        }

        public AllowExecute RecordFileDeleteSource
        {
            get { return _recordFileDeleteSource; }
            set { SetProperty(ref _recordFileDeleteSource, value); }
        }

        public DigiRecord.SettingsViewModel DigiRecord
        {
            get { return _digiRecord; }
            // The setter is protected, so only this class or a subclass can swap the nested view
            // model; the constructor sets it once.
            protected set { SetProperty(ref _digiRecord, value); }
        }

        public AllowExecute WordSaveBeforeRegistration
        {
            get { return _wordSaveBeforeRegistration; }
            set { SetProperty(ref _wordSaveBeforeRegistration, value); }
        }

        public bool WordDisplayRegisteredMessage
        {
            get { return _wordDisplayRegisteredMessage; }
            set { SetProperty(ref _wordDisplayRegisteredMessage, value); }
        }

        public AllowExecute WordOpenRegisteredDocumentAfterRegistration
        {
            get { return _wordOpenRegisteredDocumentAfterRegistration; }
            set { SetProperty(ref _wordOpenRegisteredDocumentAfterRegistration, value); }
        }

        public AllowExecute ExcelSaveBeforeRegistration
        {
            get { return _excelSaveBeforeRegistration; }
            set { SetProperty(ref _excelSaveBeforeRegistration, value); }
        }

        public bool ExcelDisplayRegisteredMessage
        {
            get { return _excelDisplayRegisteredMessage; }
            set { SetProperty(ref _excelDisplayRegisteredMessage, value); }
        }

        public AllowExecute ExcelOpenRegisteredDocumentAfterRegistration
        {
            get { return _excelOpenRegisteredDocumentAfterRegistration; }
            set { SetProperty(ref _excelOpenRegisteredDocumentAfterRegistration, value); }
        }

        public AllowExecute OutlookRegisterOutgoing
        {
            get { return _outlookRegisterOutgoing; }
            set { SetProperty(ref _outlookRegisterOutgoing, value); }
        }

        public bool OutlookDisplayRegisteredMessage
        {
            get { return _outlookDisplayRegisteredMessage; }
            set { SetProperty(ref _outlookDisplayRegisteredMessage, value); }
        }

        public ICommand LoadCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Each ValueOf call returns the stored value for the key or, if none is stored, the
        /// constant passed as its second argument, so a fresh profile shows the defaults.
        /// </summary>
        private void Load()
        {
            IsRecordFileEnabled = ConfigService.Current.UserSettings.ValueOf<bool>(RecordFileEnabledKey, DefaultRecordFileEnabled);

            RecordFileSaveRevision = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(RecordFileSaveRevisionKey, DefaultRecordFileSaveRevision);

            RecordFileDeleteSource = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(RecordFileDeleteSourceKey, DefaultRecordFileDeleteSource);

            // The nested view model loads its own settings here, between the record-file and
            // Office values.
            DigiRecord.LoadCommand.Execute(null);

            WordSaveBeforeRegistration = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(WordSaveBeforeRegistrationKey, DefaultWordSaveBeforeRegistration);

            WordDisplayRegisteredMessage = ConfigService.Current.UserSettings.ValueOf<bool>(WordDisplayRegisteredMessageKey, DefaultWordDisplayRegisteredMessage);

            WordOpenRegisteredDocumentAfterRegistration = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(WordOpenRegisteredDocumentAfterRegistrationKey, DefaultWordOpenRegisteredDocumentAfterRegistration);

            ExcelSaveBeforeRegistration = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(ExcelSaveBeforeRegistrationKey, DefaultExcelSaveBeforeRegistration);

            ExcelDisplayRegisteredMessage = ConfigService.Current.UserSettings.ValueOf<bool>(ExcelDisplayRegisteredMessageKey, DefaultExcelDisplayRegisteredMessage);

            ExcelOpenRegisteredDocumentAfterRegistration = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(ExcelOpenRegisteredDocumentAfterRegistrationKey, DefaultExcelOpenRegisteredDocumentAfterRegistration);

            OutlookRegisterOutgoing = ConfigService.Current.UserSettings.ValueOf<AllowExecute>(OutlookRegisterOutgoingKey, DefaultOutlookRegisterOutgoing);

            OutlookDisplayRegisteredMessage = ConfigService.Current.UserSettings.ValueOf<bool>(OutlookDisplayRegisteredMessageKey, DefaultOutlookDisplayRegisteredMessage);
        }

        public ICommand SaveCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Writes only after the Saving event has run with a chance to cancel; on cancel nothing is
        /// written and Saved is not raised.
        /// </summary>
        private void Save()
        {
            var eventArgs = new CancelEventArgs();
            OnSaving(eventArgs);

            if (eventArgs.Cancel)
                return;

            // Writes the backing fields directly, so whatever the bound properties currently hold
            // is stored under the same keys Load reads.
            ConfigService.Current.UserSettings.SetValueOf(RecordFileEnabledKey, _recordFileEnabled);
            ConfigService.Current.UserSettings.SetValueOf(RecordFileSaveRevisionKey, _recordFileSaveRevision);
            ConfigService.Current.UserSettings.SetValueOf(RecordFileDeleteSourceKey, _recordFileDeleteSource);

            // The nested view model persists its own settings through its command before the
            // Office values are written.
            DigiRecord.SaveCommand.Execute(null);

            ConfigService.Current.UserSettings.SetValueOf(WordSaveBeforeRegistrationKey, _wordSaveBeforeRegistration);
            ConfigService.Current.UserSettings.SetValueOf(WordDisplayRegisteredMessageKey, _wordDisplayRegisteredMessage);
            ConfigService.Current.UserSettings.SetValueOf(WordOpenRegisteredDocumentAfterRegistrationKey, _wordOpenRegisteredDocumentAfterRegistration);

            ConfigService.Current.UserSettings.SetValueOf(ExcelSaveBeforeRegistrationKey, _excelSaveBeforeRegistration);
            ConfigService.Current.UserSettings.SetValueOf(ExcelDisplayRegisteredMessageKey, _excelDisplayRegisteredMessage);
            ConfigService.Current.UserSettings.SetValueOf(ExcelOpenRegisteredDocumentAfterRegistrationKey, _excelOpenRegisteredDocumentAfterRegistration);

            ConfigService.Current.UserSettings.SetValueOf(OutlookRegisterOutgoingKey, _outlookRegisterOutgoing);
            ConfigService.Current.UserSettings.SetValueOf(OutlookDisplayRegisteredMessageKey, _outlookDisplayRegisteredMessage);

            // Raised only after every value, including the nested ones, has been written.
            OnSaved();
        }

        /// <summary>
        /// Declared as EventHandler although it is raised with CancelEventArgs, so a handler that
        /// wants to stop the save must cast its argument to CancelEventArgs and set Cancel.
        /// </summary>
        public event EventHandler Saving;

        protected virtual void OnSaving(CancelEventArgs eventArgs)
        {
            if (Saving != null)
                Saving(this, eventArgs);
        }

        public event EventHandler Saved;

        protected virtual void OnSaved()
        {
            if (Saved != null)
                Saved(this, EventArgs.Empty);
        }

        public ICommand RestoreDefaultSettingsCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Two gates come before any reset: the RestoringDefaultSettings event can cancel, then a
        /// Yes/No question must be answered Yes. The reset only changes properties; nothing is
        /// stored until Save runs.
        /// </summary>
        private void RestoreDefaultSettings()
        {
            var eventArgs = new CancelEventArgs();
            OnRestoringDefaultSettings(eventArgs);

            if (eventArgs.Cancel)
                return;

            // The dialog uses localized texts for the message and both buttons.
            var question = new Question(LocalizationSource.Instance["FileSettingsWindow_RestoreDefaultSettings_Question_Message"],
                                        new QuestionProperties()
                                        {
                                            OkButtonText = LocalizationSource.Instance["FileSettingsWindow_RestoreDefaultSettings_Question_OkButton_Content"],
                                            NokButtonText = LocalizationSource.Instance["FileSettingsWindow_RestoreDefaultSettings_Question_NokButton_Content"]
                                        },
                                        MessageBoxButton.YesNo);
            question.ShowDialog();

            // Any answer other than Yes, including closing the dialog, leaves all values unchanged
            // and raises no RestoredDefaultSettings.
            if (question.QuestionResult == MessageBoxResult.Yes)
            {
                IsRecordFileEnabled = DefaultRecordFileEnabled;
                RecordFileSaveRevision = DefaultRecordFileSaveRevision;
                RecordFileDeleteSource = DefaultRecordFileDeleteSource;

                // The nested view model resets through its own command, which may apply its own
                // rules.
                DigiRecord.RestoreDefaultSettingsCommand.Execute(null);

                WordSaveBeforeRegistration = DefaultWordSaveBeforeRegistration;
                WordDisplayRegisteredMessage = DefaultWordDisplayRegisteredMessage;
                WordOpenRegisteredDocumentAfterRegistration = DefaultWordOpenRegisteredDocumentAfterRegistration;

                ExcelSaveBeforeRegistration = DefaultExcelSaveBeforeRegistration;
                ExcelDisplayRegisteredMessage = DefaultExcelDisplayRegisteredMessage;
                ExcelOpenRegisteredDocumentAfterRegistration = DefaultExcelOpenRegisteredDocumentAfterRegistration;

                OutlookRegisterOutgoing = DefaultOutlookRegisterOutgoing;
                OutlookDisplayRegisteredMessage = DefaultOutlookDisplayRegisteredMessage;

                OnRestoredDefaultSettings();
            }
        }

        public ICommand LoginCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Opens the login dialog modally with the username prefilled from stored credentials; when
        /// no credentials are stored the null-conditional leaves Username null. Blank passwords are
        /// allowed and the remember-me option is forced on and hidden.
        /// </summary>
        private void Login()
        {
            var view = new LoginView();
            view.DataContext = new LoginViewModel()
            {
                AllowBlankPassword = true,
                RememberMe = true,
                IsRememberMeVisible = false,
                Username = ConfigService.Current.UserSettings.GetCredentials()?.Gebruikersnaam
            };
            view.ShowDialog();
        }

        public ICommand RecordFileSetDefaultFoldersCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Opens the storage-folder dialog modally; this view model passes it no data and reads
        /// nothing back.
        /// </summary>
        private void RecordFileSetDefaultFolders()
        {
            new OpslagPadenView().ShowDialog();
        }

        /// <summary>
        /// Unlike Saving, this event is typed CancelEventHandler, so handlers get CancelEventArgs
        /// without a cast.
        /// </summary>
        public event CancelEventHandler RestoringDefaultSettings;

        protected virtual void OnRestoringDefaultSettings(CancelEventArgs eventArgs)
        {
            if (RestoringDefaultSettings != null)
                RestoringDefaultSettings(this, eventArgs);
        }

        public event EventHandler RestoredDefaultSettings;

        protected virtual void OnRestoredDefaultSettings()
        {
            if (RestoredDefaultSettings != null)
                RestoredDefaultSettings(this, EventArgs.Empty);
        }

        public ICommand CancelCommand
        {
            get;
            private set;
        }

        /// <summary>
        /// Discards unsaved edits by reloading every value, nested ones included, from the stored
        /// settings, then raises Canceled.
        /// </summary>
        private void Cancel()
        {
            Load();

            OnCanceled();
        }

        /// <summary>
        /// Builds a default folder path for a relation from a server setting holding entries
        /// separated by '|', each in the form "schemaNr:path". The mail flow picks the setting; for
        /// email and postal mail incomingMail also chooses between the in and out keys, while fax
        /// and file ignore it. Returns null when the flow has no case, the setting is absent, or no
        /// entry starts with the relation's DossierSchemaNr followed by a colon.
        /// </summary>
        public string GetDefaultDirectoryPath(ModelRegistratie.Relatie relation, MailFlow mailFlow, bool incomingMail)
        {
            // A null relation is rejected up front because its DossierSchemaNr builds the entry
            // prefix.
            if (relation == null)
                throw new ArgumentNullException("relation");

            string defaultPaths = null;

            switch (mailFlow)
            {
                case MailFlow.Email:
                    defaultPaths = incomingMail ? ConfigService.Current.ServerSettings.ValueOf<string>(IncomingEmailDefaultPathKey, default(string)) : ConfigService.Current.ServerSettings.ValueOf<string>(OutgoingEmailDefaultPathKey, default(string));
                    break;
                case MailFlow.PostalMail:
                    defaultPaths = incomingMail ? ConfigService.Current.ServerSettings.ValueOf<string>(IncomingPostalMailDefaultPathKey, default(string)) : ConfigService.Current.ServerSettings.ValueOf<string>(OutgoingPostalMailDefaultPathKey, default(string));
                    break;
                case MailFlow.Fax:
                    defaultPaths = ConfigService.Current.ServerSettings.ValueOf<string>(FaxDefaultPathKey, default(string));
                    break;
                case MailFlow.File:
                    defaultPaths = ConfigService.Current.ServerSettings.ValueOf<string>(OtherDefaultPathKey, default(string));
                    break;
            }

            if (defaultPaths != null)
            {
                // The colon in the prefix keeps "12" from matching an entry for "123".
                // SingleOrDefault throws InvalidOperationException if two entries start with the
                // same prefix, and empty segments from doubled separators are dropped first.
                var length = defaultPaths.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries)
                            .SingleOrDefault(d => d.StartsWith(string.Format("{0}:", relation.DossierSchemaNr)));

                // Despite its name, length holds the whole matching entry, such as
                // "12:Post\Jaar\In\".
                if (length != null)
                {
                    // Takes everything after the first colon, so "12:Post\Jaar\In\" gives
                    // "Post\Jaar\In\"; an entry "12:" gives an empty string that becomes "\"
                    // below.
                    var defaultPath = length.Substring(length.IndexOf(':') + 1);

                    // TrimEnd removes every trailing backslash, not just one, and the next step
                    // adds a single leading backslash: "Post\Jaar\In\" becomes "\Post\Jaar\In".
                    if (defaultPath.EndsWith("\\"))
                        defaultPath = defaultPath.TrimEnd('\\');
                    if (!defaultPath.StartsWith("\\"))
                        defaultPath = string.Format("\\{0}", defaultPath);

                    // A "\Jaar\" segment is matched case-insensitively, and its actual 6-character
                    // text is replaced by itself plus the current year and a backslash, so
                    // "\Post\Jaar\In" becomes "\Post\Jaar\<year>\In". Replace acts on every
                    // occurrence of that exact text.
                    if (defaultPath.IndexOf("\\Jaar\\", StringComparison.InvariantCultureIgnoreCase) > -1)
                        defaultPath = defaultPath.Replace(defaultPath.Substring(defaultPath.IndexOf("\\Jaar\\", StringComparison.InvariantCultureIgnoreCase), 6), string.Format("{0}{1}\\", defaultPath.Substring(defaultPath.IndexOf("\\Jaar\\", StringComparison.InvariantCultureIgnoreCase), 6), DateTime.Today.Year));
                    else if (defaultPath.EndsWith("\\Jaar") && defaultPath.LastIndexOf("\\Jaar", StringComparison.InvariantCultureIgnoreCase) > -1)
                        defaultPath = string.Format("{0}\\{1}\\", defaultPath, DateTime.Today.Year);

                    return defaultPath;
                }
            }

            return null;
        }

        /// <summary>
        /// Raised by Cancel only after the reload, so handlers see the stored values again.
        /// </summary>
        public event EventHandler Canceled;

        protected virtual void OnCanceled()
        {
            if (Canceled != null)
                Canceled(this, EventArgs.Empty);
        }

        #region IDisposable

        /// <summary>
        /// Makes Dispose idempotent: a second call returns at once.
        /// </summary>
        private bool _disposed;

        /// <summary>
        /// Runs the managed cleanup and suppresses finalization, following the standard dispose
        /// pattern.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// With disposing false only the flag is set; the commands and dialog header are released
        /// only on an explicit Dispose.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            if (disposing)
            {
                DisposeCommands();
                DialogHeader?.Dispose();
            }

            _disposed = true;
        }

        #endregion IDisposable
    }
}
