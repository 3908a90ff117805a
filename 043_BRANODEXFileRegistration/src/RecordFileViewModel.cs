using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.File.RecordFile;
using BRANODEX.File.Registration.Properties;
using BRANODEX.ModelRegistratie;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Entity;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.File.Registration
{
    /// <summary>
    /// A view-model for a record file of a document.
    /// </summary>
    public class RecordFileViewModel : ValidatableViewModel, IDisposable
    {
        private readonly Entities _dbContext;
        private readonly IDossierService _dossierService;
        private DocumentViewModel _document;
        private MailRegistrationViewModel _mailRegistration;
        private IDossierTreeViewModel _dossierTree;
        private bool _isRequired;

        private const string RecentRelationsKey = "General.General.RecenteRelaties";

        private bool _disposed;

        /// <summary>
        /// Creates a new instance of the record file of a document.
        /// </summary>
        /// <param name="dbContext">
        /// A database context.
        /// </param>
        /// <param name="document">
        /// The view model of a document.
        /// </param>
        /// <param name="mailRegistration">
        /// The view model of a mail registration.
        /// </param>
        /// <param name="settings">
        /// The settings of a registration.
        /// </param>
        /// <returns>
        /// A view model of the record file of a document.
        /// </returns>
        public static RecordFileViewModel Create(Entities dbContext, DocumentViewModel document, MailRegistrationViewModel mailRegistration, SettingsViewModel settings)
        {
            // This wires the concrete services. The protected constructor accepts other
            // implementations.
            var fileProvider = new FileProvider();
            var fileSystemService = new FileSystemService(fileProvider);
            var dossierService = new DossierService(dbContext, fileSystemService);
            var iconService = new IconService();

            return new RecordFileViewModel(dbContext, document, mailRegistration, settings, dossierService, iconService);
        }

        /// <summary>
        /// Creates a new instance of a record file of a document.
        /// </summary>
        /// <param name="dbContext">
        /// A database context.
        /// </param>
        /// <param name="document">
        /// The view model of a document.
        /// </param>
        /// <param name="mailRegistration">
        /// The view model of a mail registration.
        /// </param>
        /// <param name="settings">
        /// The settings of a registration.
        /// </param>
        /// <param name="dossierService">
        /// A dossier service.
        /// </param>
        /// <param name="iconService">
        /// An icon service.
        /// </param>
        protected RecordFileViewModel(Entities dbContext, DocumentViewModel document, MailRegistrationViewModel mailRegistration, SettingsViewModel settings, IDossierService dossierService, IIconService iconService)
        {
            // This handler is attached before the properties are assigned, so those assignments
            // already reach it.
            PropertyChanged += RecordFile_PropertyChanged;
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            Document = document ?? throw new ArgumentNullException(nameof(document));
            Document.PropertyChanged += Document_PropertyChanged;
            MailRegistration = mailRegistration ?? throw new ArgumentNullException(nameof(mailRegistration));
            MailRegistration.IncomingMail.PropertyChanged += IncomingMail_PropertyChanged;
            MailRegistration.OutgoingMail.PropertyChanged += OutgoingMail_PropertyChanged;
            Settings = settings ?? throw new ArgumentNullException(nameof(settings));

            _dossierService = dossierService ?? throw new ArgumentNullException(nameof(dossierService));
            DossierTree = new DossierTreeViewModel(_dossierService, iconService ?? throw new ArgumentNullException(nameof(iconService)));
            DossierTree.PropertyChanged += DossierTree_PropertyChanged;

            InitializeCommands();

            // A new document that already has a relation loads its dossier here. A later relation
            // is loaded by Document_PropertyChanged.
            if (!Document.Id.HasValue && Document.Relation != null)
            {
                DossierTree.LoadDossier(Document.RelationId);
            }
        }

        /// <summary>
        /// Initializes the commands of the record file of a document.
        /// </summary>
        private void InitializeCommands()
        {
            SaveCommand = new RelayCommand(
                execute: _ => Save(),
                canExecute: _ => CanSave());

            ClearCommand = new RelayCommand(
                execute: _ => Clear());
        }

        /// <summary>
        /// Disposes the commands of the record file of a document.
        /// </summary>
        private void DisposeCommands()
        {
            SaveCommand = null;
            ClearCommand = null;
        }

        /// <summary>
        /// Gets or sets the view model of a document.
        /// </summary>
        protected DocumentViewModel Document
        {
            get => _document;
            private set => SetProperty(ref _document, value, nameof(Document));
        }

        /// <summary>
        /// Gets or sets the view model of a mail registration.
        /// </summary>
        protected MailRegistrationViewModel MailRegistration
        {
            get => _mailRegistration;
            private set => SetProperty(ref _mailRegistration, value, nameof(MailRegistration));
        }

        /// <summary>
        /// Gets the settinsg of a registration.
        /// </summary>
        protected SettingsViewModel Settings { get; }

        /// <summary>
        /// Gets or sets the view model of a dossier tree.
        /// </summary>
        public IDossierTreeViewModel DossierTree
        {
            get => _dossierTree;
            protected set => SetProperty(ref _dossierTree, value, nameof(DossierTree));
        }

        /// <summary>
        /// Gets or sets a value that indicates whether a record file is required for the document.
        /// When a record file is required for a document it cannot be ignored.
        /// </summary>
        public bool IsRequired
        {
            get => _isRequired;
            set => SetProperty(ref _isRequired, value, nameof(IsRequired));
        }

        /// <summary>
        /// Gets a value that indicates whether the dossier tree is visible.
        /// </summary>
        public bool IsDossierTreeVisible => IsEnabled && !Document.Id.HasValue;

        /// <summary>
        /// Gets a value that indicates whether the dossier tree is read-only.
        /// </summary>
        public bool IsDossierTreeReadOnly => IsReadOnly || (!Document.Id.HasValue && Document.Relation != null && !string.IsNullOrEmpty(Document.SourceDirectoryPath) && Document.SourceDirectoryPath.IsSubPathOf(Document.Relation.DossierDirectoryPath()));

        /// <summary>
        /// Gets the relative path of the document directory.
        /// </summary>
        public string DocumentDirectoryPath => !Document.Id.HasValue || Document.Relation == null ? null : GetDocumentDirectoryPath(Document.Id.Value);

        /// <summary>
        /// Gets the relative path of the document directory.
        /// </summary>
        /// <param name="documentId">
        /// The unique identifier of a document.
        /// </param>
        /// <returns>
        /// The relative path of the document directory.
        /// </returns>
        private string GetDocumentDirectoryPath(int documentId)
        {
            var fullPath = _dossierService.GetDocumentPath(documentId);

            // The result is relative to the relation's dossier and uses forward slashes: "\In\2"
            // becomes "/In/2". It is null when the service returns no path.
            return  string.IsNullOrEmpty(fullPath) ? null : GetDossierRelativePath(GetDossierPath(GetDossierBasePath(), Document.Relation), Path.GetDirectoryName(fullPath)).Replace('\\', '/');
        }

        /// <summary>
        /// Gets a value that indicates whether a file already exists as a document
        /// for a relation with another name or in another directory.
        /// </summary>
        /// <param name="relation">
        /// A relation.
        /// </param>
        /// <param name="path">
        /// The path of a file.
        /// </param>
        /// <returns>
        /// True when the file already exists with another name or in another directory; otherwise false.
        /// </returns>
        private bool GetDocumentExists(Relatie relation, string path)
        {
            if (relation == null) throw new ArgumentNullException(nameof(relation));
            if (path == null) throw new ArgumentNullException(nameof(path));

            var file = new FileInfo(path);
            var dossierBasePath = GetDossierBasePath();
            var dossierPath = GetDossierPath(dossierBasePath, relation);
            var relativePath = GetDossierRelativePath(dossierPath, file.DirectoryName);
            var baseRelativePath = GetDossierRelativePath(dossierBasePath, file.DirectoryName).RemoveLeadingDirectorySeparator();

            // Pad may hold the directory in three forms: absolute, relative to the relation's
            // dossier, or relative to the dossier base without a leading separator. With base
            // "D:\Dossiers", search code "ABC" and file "D:\Dossiers\ABC\In\x.pdf", these are
            // "D:\Dossiers\ABC\In", "\In" and "ABC\In".
            return _dbContext.Documenten.Any(document => 
                document.RelatieID == relation.ID && 
                (document.Pad == file.DirectoryName || document.Pad == relativePath || document.Pad == baseRelativePath) &&
                document.Naam == file.Name);
        }

        /// <summary>
        /// Converts the full path to a document to a relative path.
        /// </summary>
        /// <param name="dossierPath">
        /// The full path of a dossier.
        /// </param>
        /// <param name="path">
        /// The full path to a document.
        /// </param>
        /// <returns>
        /// The relative path of the document.
        /// </returns>
        private static string GetDossierRelativePath(string dossierPath, string path)
        {
            if (dossierPath == null) throw new ArgumentNullException(nameof(dossierPath));
            if (path == null) throw new ArgumentNullException(nameof(path));

            // The prefix match ignores case and keeps the leading separator. A path outside the
            // dossier is returned unchanged.
            return path.StartsWith(dossierPath, StringComparison.OrdinalIgnoreCase) ? path.Substring(dossierPath.Length) : path;
        }

        /// <summary>
        /// Gets the full path of a dossier.
        /// </summary>
        /// <param name="dossierBasePath">
        /// The full base path of dossiers.
        /// </param>
        /// <param name="relation">
        /// The relation the dossier belongs to.
        /// </param>
        /// <returns>
        /// The full path of the dossier.
        /// </returns>
        private static string GetDossierPath(string dossierBasePath, Relatie relation)
        {
            if (dossierBasePath == null) throw new ArgumentNullException(nameof(dossierBasePath));
            if (relation == null) throw new ArgumentNullException(nameof(relation));

            return $"{dossierBasePath}{Path.DirectorySeparatorChar}{relation.ZoekCode}";
        }

        /// <summary>
        /// Gets the full path of base directory of dossiers.
        /// </summary>
        /// <returns>
        /// The full path of the base directory of dossiers.
        /// </returns>
        private static string GetDossierBasePath() => ConfigService.Current.DigitaalDossier?.TrimEnd(Path.DirectorySeparatorChar);

        /// <summary>
        /// Confirms with the user that a revision of a document with the same name must be created.
        /// </summary>
        /// <returns>
        /// True when the user confirms that a revision must be created; otherwise false.
        /// </returns>
        private bool ConfirmCreateRevision()
        {
            if (Settings.RecordFileSaveRevision == AllowExecute.Ask)
            {
                var resultMessageBox = Show.Dialog.Question(LocalizationSource.Instance["RegisterDocument_RecordFile_SaveRevision_Confirm_Message"], new QuestionProperties
                {
                    Title = LocalizationSource.Instance["RegisterDocument_RecordFile_SaveRevision_Confirm_Title"],
                    OkButtonText = LocalizationSource.Instance["RegisterDocument_RecordFile_SaveRevision_Confirm_OkText"],
                    CancelButtonText = LocalizationSource.Instance["RegisterDocument_RecordFile_SaveRevision_Confirm_CancelText"],
                    ShowDoNotAsk = true
                }, MessageBoxButton.OKCancel);

                // With "do not ask" ticked, the answer is stored as Yes or No and the settings are
                // saved, so later calls return it without a dialog.
                if (Show.Dialog.DoNotShowAnymore)
                {
                    Settings.RecordFileSaveRevision = resultMessageBox == MessageBoxResult.OK ? AllowExecute.Yes : AllowExecute.No;
                    Settings.SaveCommand.Execute(null);
                }

                return resultMessageBox == MessageBoxResult.OK;
            }

            // Any setting other than Ask or Yes counts as no.
            return Settings.RecordFileSaveRevision == AllowExecute.Yes;
        }

        /// <summary>
        /// Creates a revision of a document that already exists with the same name.
        /// </summary>
        /// <param name="relation">
        /// The relation of a document.
        /// </param>
        /// <param name="path">
        /// The path of a file.
        /// </param>
        private void CreateRevision(Relatie relation, string path)
        {
            if (relation == null) throw new ArgumentNullException(nameof(relation));
            if (path == null) throw new ArgumentNullException(nameof(path));

            var file = new FileInfo(path);
            var relativePath = GetDossierRelativePath(GetDossierPath(GetDossierBasePath(), relation), file.DirectoryName);
            var baseRelativePath = GetDossierRelativePath(GetDossierBasePath(), file.DirectoryName).RemoveLeadingDirectorySeparator();
            // Matching records are taken newest import first. The file on disk is therefore moved
            // under the name dated with the latest import. After that move File.Exists(path) is
            // false, so older records only get a new name.
            var documents = _dbContext.Documenten.Where(document =>
                document.RelatieID == relation.ID &&
                (document.Pad == file.DirectoryName || document.Pad == relativePath || document.Pad == baseRelativePath) &&
                document.Naam == file.Name)
                .OrderByDescending(document => document.DatumImport)
                .ToList();

            if (documents.Count > 0)
            {
                foreach (var document in documents)
                {
                    var destinationPath = GenerateRevisionPath(path, relation, document);

                    if (System.IO.File.Exists(path))
                    {
                        System.IO.File.Move(path, destinationPath);
                    }

                    // Pad is rewritten as the absolute directory, whatever form it had before.
                    document.Pad = file.DirectoryName;
                    document.Naam = Path.GetFileName(destinationPath);
                }

                _dbContext.SaveChanges();
            }
            else
            {
                // A file occupies the name but no record matches, so only the file is renamed,
                // dated by its last write time.
                var destinationPath = GenerateRevisionPath(path, relation, null);

                if (System.IO.File.Exists(path))
                {
                    System.IO.File.Move(path, destinationPath);
                }
            }
        }

        /// <summary>
        /// Generates the a revision file path for a file.
        /// </summary>
        /// <param name="path">
        /// The path of a file.
        /// </param>
        /// <param name="relation">
        /// The relation of the document the file must be a revision of. 
        /// </param>
        /// <param name="document">
        /// The document that must be revised.
        /// </param>
        /// <returns>
        /// The revision file path.
        /// </returns>
        private string GenerateRevisionPath(string path, Relatie relation, Document document = null)
        {
            if (string.IsNullOrWhiteSpace(path)) throw new ArgumentNullException(nameof(path));
            if (relation == null) throw new ArgumentNullException(nameof(relation));

            var file = new FileInfo(path);
            // The revision name inserts a date before the extension. The date is taken from the
            // import date of the record being renamed, else from the file's last write time if the
            // file is still on disk, else from now. For example, "Brief.pdf" becomes "Brief
            // (yyyy-MM-dd).pdf".
            var destinationPath = $"{file.DirectoryName}{Path.DirectorySeparatorChar}{Path.GetFileNameWithoutExtension(file.Name)} ({document?.DatumImport ?? (System.IO.File.Exists(path) ? System.IO.File.GetLastWriteTime(path) : DateTime.Now):yyyy-MM-dd}){Path.GetExtension(file.Name)}";
            var number = 0;

            // A candidate name must be free both on disk and as a registered document of the
            // relation. Each clash adds a two-digit counter, as "Brief (yyyy-MM-dd-01).pdf", then
            // "-02" and so on. From 100 on, the counter has three digits.
            while (System.IO.File.Exists(destinationPath) || GetDocumentExists(relation, destinationPath))
            {
                number++;
                destinationPath = $"{file.DirectoryName}{Path.DirectorySeparatorChar}{Path.GetFileNameWithoutExtension(file.Name)} ({document?.DatumImport ?? (System.IO.File.Exists(path) ? System.IO.File.GetLastWriteTime(path) : DateTime.Now):yyyy-MM-dd}-{number:D2}){Path.GetExtension(file.Name)}";
            }

            return destinationPath;
        }

        /// <summary>
        /// Copies a file.
        /// </summary>
        /// <param name="sourcePath">
        /// The source path of a file.
        /// </param>
        /// <param name="path">
        /// The path of a file.
        /// </param>
        private void CopyFile(string sourcePath, string path)
        {
            if (sourcePath == null) throw new ArgumentNullException(nameof(sourcePath));
            if (path == null) throw new ArgumentNullException(nameof(path));

            var eventArgs = new System.ComponentModel.CancelEventArgs();

            // Each attempt first raises CopyingFile so a handler can cancel, which ends the loop
            // with OperationCanceledException. A failed copy offers a retry; declining also throws
            // OperationCanceledException. The loop ends once the target exists.
            do 
            {
                OnCopyingFile(eventArgs);

                if (eventArgs.Cancel)
                {
                    throw new OperationCanceledException();
                }

                try
                {
                    System.IO.File.Copy(sourcePath, path);

                    if (System.IO.File.Exists(path))
                    {
                        OnCopiedFile();
                    }
                }
                catch (Exception exc)
                {
                    Show.Dialog.Error("Kopiëren van het bestand is mislukt.", exc.ToString());

                    if (Show.Dialog.Question($"Kopiëren van het bestand is mislukt.{Environment.NewLine}{Environment.NewLine}Wilt u het nogmaals proberen?", new QuestionProperties
                    {
                        Title = "Kopiëren bronbestand mislukt",
                        OkButtonText = "Opnieuw",
                        NokButtonText = "Annuleren"
                    }, MessageBoxButton.OKCancel) != MessageBoxResult.OK)
                    {
                        throw new OperationCanceledException();
                    }
                }
            } while (!System.IO.File.Exists(path) && !eventArgs.Cancel);
        }

        /// <summary>
        /// Event that occurs when a file will be copied.
        /// </summary>
        public event CancelEventHandler CopyingFile;

        /// <summary>
        /// Raises the copying event.
        /// </summary>
        /// <param name="eventArgs">
        /// Arguments of the copying event.
        /// </param>
        protected virtual void OnCopyingFile(CancelEventArgs eventArgs)
        {
            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            CopyingFile?.Invoke(this, eventArgs);
        }

        /// <summary>
        /// Event that occurs when a file has been copied.
        /// </summary>
        public event EventHandler CopiedFile;

        /// <summary>
        /// Raises the copied event.
        /// </summary>
        protected virtual void OnCopiedFile()
        {
            CopiedFile?.Invoke(this, EventArgs.Empty);
        }

        #region Save

        /// <summary>
        /// Gets the command that saves a document.
        /// </summary>
        public ICommand SaveCommand { get; private set; }

        /// <summary>
        /// Gets a value that indicates whether the document can be saved.
        /// </summary>
        /// <returns>
        /// True when the document can be saved; otherwise false. 
        /// </returns>
        private bool CanSave() => !_disposed && IsEnabled && !IsReadOnly && IsValid && (!Document.Id.HasValue || Document.HasChanges);

        /// <summary>
        /// Saves the document.
        /// </summary>
        private void Save()
        {
            // Saving is raised before CanSave is checked, so handlers can still change state that
            // the check reads.
            OnSaving();

            if (CanSave() && DossierTree.SelectedItem is IFolderTreeViewItemModel)
            {
                var fileExists = System.IO.File.Exists(Document.Path);
                var documentExists = GetDocumentExists(Document.Relation, Document.Path);
                var samePath = string.Equals(Document.SourcePath, Document.Path, StringComparison.OrdinalIgnoreCase);

                // A revision is needed when another file already sits at the target or the
                // relation already has a record with this directory and name.
                if ((fileExists && !samePath) || documentExists)
                {
                    // When source and target are the same file there is nothing to set aside.
                    // Declining the revision also stops the save and clears the folder choice, so
                    // the user must pick another folder.
                    if (samePath || !ConfirmCreateRevision())
                    {
                        Show.Dialog.Information(LocalizationSource.Instance["RegisterDocument_RecordFile_ErrorMessage_AlreadyRegistered_Message"], LocalizationSource.Instance["RegisterDocument_RecordFile_ErrorMessage_AlreadyRegistered_Title"], null);
                        DossierTree.ClearSelection();
                        return;
                    }

                    // Revisions are made when a file or a record exists. CreateRevision then moves the
                    // existing file aside, which leaves the target free for the copy below.
                    if (fileExists || GetDocumentExists(Document.Relation, Document.Path))
                    {
                        CreateRevision(Document.Relation, Document.Path);
                    }
                }

                // File.Copy is called without overwrite, so it only runs when the target is
                // absent. That also skips copying when source and target are the same file.
                if (!System.IO.File.Exists(Document.Path))
                {
                    CopyFile(Document.SourcePath, Document.Path);
                }
            }

            // The document is saved even when the folder step was skipped, as for an existing
            // document or when no folder is selected.
            Document.SaveCommand.Execute(null);

            // This runs after the document is saved. UpdateRecentRelations throws when Relation is
            // null.
            UpdateRecentRelations(Document.Relation);
        }

        #endregion

        #region Clear

        /// <summary>
        /// Gets the command that clears a document.
        /// </summary>
        public ICommand ClearCommand { get; private set; }

        /// <summary>
        /// Clears the document.
        /// </summary>
        private void Clear()
        {
            DossierTree.Clear();
        }

        #endregion

        private void UpdateRecentRelations(Relatie relation)
        {
            if (relation == null) throw new ArgumentNullException(nameof(relation));
            
            var recentRelations = GetRecentRelations().ToList();

            if (recentRelations.Count > 0 && recentRelations.Any(r => r.ID == relation.ID))
            {
                recentRelations.Remove(relation);
            }

            recentRelations.Insert(0, relation);
            
            SaveRecentRelations(recentRelations);
        }

        private static void SaveRecentRelations(IEnumerable<Relatie> relations)
        {
            if (relations == null) throw new ArgumentNullException(nameof(relations));

            // Distinct keeps the first occurrence of each ID, so a relation inserted at the front
            // stays first. The list is capped at 15 IDs joined by "-", as "12-7-3".
            var relationsString = string.Join("-", relations.Select(relation => relation.ID).Distinct().Take(15));

            ConfigService.Current.UserSettings.SetValueOf(RecentRelationsKey, relationsString);
        }

        private IEnumerable<Relatie> GetRecentRelations() =>
            GetRecentRelationIds().Join(_dbContext.Relaties.AsNoTracking(), recentRelationId => recentRelationId, relation => relation.ID, (recentRelationId, relation) => relation);

        private static IEnumerable<int> GetRecentRelationIds() =>
            ConfigService.Current.UserSettings.ValueOf<string>(RecentRelationsKey, string.Empty).Split(new[] { '-' }, StringSplitOptions.RemoveEmptyEntries).Select(int.Parse).Distinct().Take(15);

        /// <summary>
        /// Gets an error of a property. 
        /// </summary>
        /// <param name="propertyName">
        /// The name of the property.
        /// </param>
        /// <returns>
        /// The error message of the property; empty when the property is valid. 
        /// </returns>
        public override string this[string propertyName]
        {
            get
            {
                var result = string.Empty;

                switch (propertyName)
                {
                    case "DossierTree":
                        // A folder is only demanded while a new document is being edited.
                        if (IsEnabled && !IsReadOnly && !Document.Id.HasValue)
                        {
                            if (!(DossierTree.SelectedItem is IFolderTreeViewItemModel))
                            {
                                result = "Geen doelmap geselecteerd";
                            }
                        }
                        break;
                }

                return result;
            }
        }

        /// <summary>
        /// Validates the view model.
        /// </summary>
        /// <returns>
        /// True when valid; otherwise false.
        /// </returns>
        protected override bool Validate()
        {
            // The error is read before the notification is raised. IsUpdating keeps
            // RecordFile_PropertyChanged from resetting IsValidated for this self-raised
            // notification.
            var validate = string.IsNullOrEmpty(this[nameof(DossierTree)]);

            IsUpdating = true;
            OnPropertyChanged(nameof(DossierTree));
            IsUpdating = false;

            IsValidated = true;

            return validate;
        }

        #region Event Handlers

        /// <summary>
        /// Event that occurs when a document will be saving.
        /// </summary>
        public event EventHandler Saving;

        /// <summary>
        /// Raises the save event.
        /// </summary>
        protected virtual void OnSaving()
        {
            Saving?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Event that occurs when a document has been saved.
        /// </summary>
        public event EventHandler Saved;

        /// <summary>
        /// Raises the save event.
        /// </summary>
        protected virtual void OnSaved()
        {
            Saved?.Invoke(this, EventArgs.Empty);
        }

        private void RecordFile_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            // Notifications this class raises itself while IsUpdating is set are ignored, so they
            // do not clear the validation state.
            if (IsUpdating)
            {
                return;
            }

            IsValidated = false;

            switch (eventArgs.PropertyName)
            {
                case nameof(IsRequired):
                    // A required record file cannot stay disabled.
                    if (IsRequired)
                    {
                        IsEnabled = true;
                    }
                    break;

                case "IsEnabled":
                    // Mail registration follows this enabled state, and the default folder is
                    // chosen again.
                    MailRegistration.IsEnabled = IsEnabled;
                    SelectInitialDirectoryPath();

                    IsUpdating = true;
                    OnPropertyChanged(nameof(IsDossierTreeVisible));
                    IsUpdating = false;
                    break;
            }
        }

        private void Document_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            if (Document.IsUpdating)
            {
                return;
            }

            IsValidated = false;

            switch (eventArgs.PropertyName)
            {
                case nameof(Document.Id):
                    IsUpdating = true;
                    OnPropertyChanged(nameof(DocumentDirectoryPath));
                    OnPropertyChanged(nameof(IsDossierTreeVisible));
                    IsUpdating = false;
                    break;

                case nameof(Document.Relation):
                    // The dossier is loaded before SelectInitialDirectoryPath runs below, so the
                    // path can be found in the tree.
                    if (!Document.Id.HasValue && Document.Relation != null)
                    {
                        DossierTree.LoadDossier(Document.Relation.ID);
                    }
                    break;
            }

            // A change to Id, Relation or SourcePath can change both the default folder and
            // whether the tree is read-only.
            if (eventArgs.PropertyName == nameof(Document.Id) || eventArgs.PropertyName == nameof(Document.Relation) || eventArgs.PropertyName == nameof(Document.SourcePath))
            {
                SelectInitialDirectoryPath();

                IsUpdating = true;
                OnPropertyChanged(nameof(IsDossierTreeReadOnly));
                IsUpdating = false;
            }
        }

        private void IncomingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // The sender must be the incoming mail view model; any other sender throws.
            var incomingMail = sender as IncomingMailViewModel ?? throw new ArgumentNullException(nameof(sender));

            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            if (incomingMail.IsUpdating)
            {
                return;
            }

            switch (eventArgs.PropertyName)
            {
                case "IsEnabled":
                    // Enabling a mail direction or choosing a flow can change the default folder.
                    if (incomingMail.IsEnabled)
                    {
                        SelectInitialDirectoryPath();
                    }
                    break;

                case "Flow":
                    if (incomingMail.Flow != MailFlow.NotSet)
                    {
                        SelectInitialDirectoryPath();
                    }
                    break;
            }
        }

        private void OutgoingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            var outgoingMail = sender as OutgoingMailViewModel ?? throw new ArgumentNullException(nameof(sender));
            
            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            if (outgoingMail.IsUpdating)
            {
                return;
            }

            switch (eventArgs.PropertyName)
            {
                case "IsEnabled":
                    if (outgoingMail.IsEnabled)
                    {
                        SelectInitialDirectoryPath();
                    }
                    break;

                case "Flow":
                    if (outgoingMail.Flow != MailFlow.NotSet)
                    {
                        SelectInitialDirectoryPath();
                    }
                    break;
            }
        }

        private void DossierTree_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

            IsValidated = false;

            if (eventArgs.PropertyName == "SelectedItem")
            {
                if (!Document.Id.HasValue)
                {
                    // A selection that is not a folder sets the directory to null. Existing
                    // documents keep their directory.
                    Document.DirectoryPath = (DossierTree.SelectedItem as IFolderTreeViewItemModel)?.Folder.Uri.LocalPath;
                }

                // Raising DossierTree lets bindings re-read its validation error.
                OnPropertyChanged(nameof(DossierTree));
            }
        }

        private void SelectInitialDirectoryPath()
        {
            if (!IsEnabled || IsReadOnly)
            {
                return;
            }

            if (!Document.Id.HasValue && Document.Relation != null)
            {
                // A source file already inside the relation's dossier keeps its own folder rather
                // than the default.
                if (!string.IsNullOrEmpty(Document.SourcePath) && Document.SourcePath.IsSubPathOf(Document.Relation.DossierDirectoryPath()))
                {
                    // The relative path is taken from the parent of the relation's dossier
                    // directory, so it starts with the dossier folder, the same form SelectPath
                    // gets below.
                    var relativeDirectoryPath = Path.GetDirectoryName(Document.SourcePath).RelativePathTo(Path.GetDirectoryName(Document.Relation.DossierDirectoryPath())).RemoveLeadingDirectorySeparator();

                    DossierTree.SelectPath(relativeDirectoryPath);
                }
                else if (MailRegistration.IncomingMail.IsEnabled && MailRegistration.IncomingMail.Flow != MailFlow.NotSet ||
                         MailRegistration.OutgoingMail.IsEnabled && MailRegistration.OutgoingMail.Flow != MailFlow.NotSet)
                {
                    // When incoming mail is enabled its flow decides the default folder; otherwise
                    // the outgoing flow does.
                    var defaultDirectoryName = Settings.GetDefaultDirectoryPath(Document.Relation, MailRegistration.IncomingMail.IsEnabled ? MailRegistration.IncomingMail.Flow : MailRegistration.OutgoingMail.Flow, MailRegistration.IncomingMail.IsEnabled);

                    if (defaultDirectoryName != null)
                    {
                        // The settings value is appended straight after the search code, with no
                        // separator added.
                        DossierTree.SelectPath($"{Document.Relation.ZoekCode}{defaultDirectoryName}");
                    }
                }
            }
        }

        #endregion

        #region IDisposable Pattern

        /// <summary>
        /// Disposes the instance of the record file view model.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes the instance of the record file view model.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed) return;

            if (disposing)
            {
                // With the commands cleared and _disposed set, CanSave is false. Detaching the
                // handlers stops the document and mail view models from keeping this instance
                // reachable through their events.
                DisposeCommands();

                if (DossierTree != null)
                {
                    DossierTree.PropertyChanged -= DossierTree_PropertyChanged;
                }

                if (MailRegistration != null)
                {
                    if (MailRegistration.IncomingMail != null)
                    {
                        MailRegistration.IncomingMail.PropertyChanged -= IncomingMail_PropertyChanged;
                    }

                    if (MailRegistration.OutgoingMail != null)
                    {
                        MailRegistration.OutgoingMail.PropertyChanged -= OutgoingMail_PropertyChanged;
                    }
                }

                if (Document != null)
                {
                    Document.PropertyChanged -= Document_PropertyChanged;
                }

                PropertyChanged -= RecordFile_PropertyChanged;
            }

            _disposed = true;
        }

        #endregion
    }
}
