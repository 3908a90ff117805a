/*
 * Holds a reference from a relation to one registered document and lets the user set, change,
 * clear or open it. DocumentId is the key state: its own PropertyChanged handler looks up the
 * document row and fills DocumentPath, or clears both when there is no ID or no row. A new
 * document comes from the registration dialog, whose confirmation saves it and whose Saved event
 * sets DocumentId. An existing one comes from the selection dialog, where the picked tree item is
 * matched back to a database row by relation, folder and file name. The open commands only raise a
 * cancelable Opening event followed by an Opened event, leaving the actual opening to subscribers.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.File.Registration;
using BRANODEX.File.RecordFile;
using BRANODEX.ModelRegistratie;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public sealed class DocumentReferenceBoxViewModel : ObservableObject
    {
        /// <summary>
        /// Helper whose path methods are used when a selected path is matched to a row and when a
        /// loaded path is completed.
        /// </summary>
        private readonly Miscelaneous PMmisc = new Miscelaneous();
        /// <summary>
        /// Digital-dossier root from configuration, read once per instance and used in the
        /// selection lookup.
        /// </summary>
        private readonly String SDigDos = ConfigService.Current.DigitaalDossier;

        public Int32? RelationId
        {
            get { return _relationId; }
            set { SetProperty(ref _relationId, value, "RelationId"); }
        }

        public DocumenttypeID? DocumentType
        {
            get { return _documentType; }
            set { SetProperty(ref _documentType, value, "DocumentType"); }
        }

        public Int32? DocumentId
        {
            get { return _documentId; }
            set { SetProperty(ref _documentId, value, "DocumentId"); }
        }

        /// <summary>
        /// Set only by the DocumentId handler, never from outside.
        /// </summary>
        public string DocumentPath
        {
            get { return _documentPath; }
            private set { SetProperty(ref _documentPath, value, "DocumentPath"); }
        }

        public ICommand RegisterDocumentCommand { get; private set; }
        public ICommand SelectDocumentCommand { get; private set; }
        public ICommand RemoveDocumentCommand { get; private set; }
        public ICommand OpenDocumentCommand { get; private set; }
        public ICommand OpenDocumentFolderCommand { get; private set; }
        /// <summary>
        /// The Opening events carry CancelEventArgs; setting Cancel in a handler stops the matching
        /// Opened event.
        /// </summary>
        public event CancelEventHandler OpeningDocument;
        public event EventHandler OpenedDocument;
        public event CancelEventHandler OpeningDocumentFolder;
        public event EventHandler OpenedDocumentFolder;
        
        public DocumentReferenceBoxViewModel()
        {
            PropertyChanged += DocumentReferenceBoxViewModel_PropertyChanged;

            // This context lives as long as the view model and serves the lookup after a
            // selection; the path lookup opens its own short-lived context.
            _dbContext = BRANODEX.ModelRegistratie.Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);

            InitializeCommands();
        }

        private void InitializeCommands()
        {
            RegisterDocumentCommand = new RelayCommand(execute => RegisterDocument(), canExecute => CanRegisterDocument());
            SelectDocumentCommand = new RelayCommand(execute => SelectDocument(), canExecute => CanSelectDocument());
            RemoveDocumentCommand = new RelayCommand(execute => RemoveDocument(), canExecute => CanRemoveDocument());
            OpenDocumentCommand = new RelayCommand(execute => OpenDocument(), canExecute => CanOpenDocument());
            OpenDocumentFolderCommand = new RelayCommand(execute => OpenDocumentFolder(), canExecute => CanOpenDocumentFolder());
        }

        /// <summary>
        /// The dialog is prefilled with the relation and, when set, the document type, and its
        /// source path is made editable. Confirming it runs the registration's SaveCommand; the
        /// Saved event then writes the new ID into DocumentId, which loads DocumentPath.
        /// </summary>
        private void RegisterDocument()
        {
            DocumentRegistrationDialogViewModel viewModel = new DocumentRegistrationDialogViewModel();
            viewModel.DocumentRegistration.Document.IsSourcePathReadOnly = false;
            viewModel.DocumentRegistration.Document.RelationId = RelationId;
            if (DocumentType.HasValue)
            {
                // The enum is cast to its integer value for TypeId.
                viewModel.DocumentRegistration.Document.TypeId = (Int32?)DocumentType.Value;
            }

            viewModel.DialogConfirmed += DocumentRegistration_DialogConfirmed;
            viewModel.DocumentRegistration.Saved += DocumentRegistration_Saved;
            WindowService.Current.ShowDialog(viewModel);
        }

        private bool CanRegisterDocument()
        {
            return RelationId.HasValue;
        }

        private void SelectDocument()
        {
            // Returns without showing a dialog when no relation is set, matching
            // CanSelectDocument.
            if (!RelationId.HasValue)
            {
                return;
            }

            DocumentSelectionViewModel viewModel = new DocumentSelectionViewModel(RelationId.Value);
            viewModel.DialogConfirmed += DocumentSelection_DialogConfirmed;
            // When a document is already referenced, it is preselected and its folders are
            // expanded in the dossier tree, using the path loaded for that ID.
            if (DocumentId.HasValue)
            {
                SelectDocument(viewModel.DossierTree, DocumentPath);
            }

            WindowService.Current.ShowDialog(viewModel);
        }

        /// <summary>
        /// Selects the document at this path in the tree and expands the folders above it; only
        /// folders on the document's path are opened on the way.
        /// </summary>
        private static void SelectDocument(TreeViewModel tree, string documentPath)
        {
            var item = FindDocument(tree.Items, documentPath);
            if (item == null)
            {
                return;
            }

            for (var parent = item.Parent; parent != null; parent = parent.Parent)
            {
                parent.IsExpanded = true;
            }
            tree.SelectedItem = item;
            item.IsSelected = true;
        }

        /// <summary>
        /// Depth-first search that returns the first document whose local path equals documentPath,
        /// ignoring case, or null. It descends only into folders whose path is a prefix of
        /// documentPath, so for a document under folder A, a sibling folder B is never searched.
        /// </summary>
        private static ITreeViewItemModel FindDocument(System.Collections.Generic.IEnumerable<ITreeViewItemModel> items, string documentPath)
        {
            foreach (var item in items)
            {
                if (item is BRANODEX.File.DocumentTreeViewItemModel document)
                {
                    if (string.Equals(document.Document.Uri.LocalPath, documentPath, StringComparison.OrdinalIgnoreCase))
                    {
                        return item;
                    }
                }
                else if (item is BRANODEX.File.IFolderTreeViewItemModel folder &&
                         documentPath.StartsWith(folder.Folder.Uri.LocalPath, StringComparison.OrdinalIgnoreCase))
                {
                    var found = FindDocument(item.Items, documentPath);
                    if (found != null)
                    {
                        return found;
                    }
                }
            }
            return null;
        }

        private bool CanSelectDocument()
        {
            return RelationId.HasValue;
        }

        /// <summary>
        /// Clearing the ID also clears DocumentPath through the DocumentId handler.
        /// </summary>
        private void RemoveDocument()
        {
            DocumentId = null;
        }

        private bool CanRemoveDocument()
        {
            return DocumentId.HasValue;
        }

        private void OpenDocument()
        {
            CancelEventArgs cancelEventArgs = new CancelEventArgs();
            OnOpeningDocument(cancelEventArgs);
            if (cancelEventArgs.Cancel)
            {
                // When a handler cancels, the command returns quietly, so OpenedDocument is
                // never raised.
                return;
            }

            OnOpenedDocument();
        }

        private bool CanOpenDocument()
        {
            return DocumentId.HasValue;
        }

        private void OpenDocumentFolder()
        {
            CancelEventArgs cancelEventArgs = new CancelEventArgs();
            OnOpeningDocumentFolder(cancelEventArgs);
            if (cancelEventArgs.Cancel)
            {
                return;
            }

            OnOpenedDocumentFolder();
        }

        public bool CanOpenDocumentFolder()
        {
            return DocumentId.HasValue;
        }

        private void OnOpeningDocument(CancelEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            // The delegate is copied to a local first so that a handler removed between the null
            // check and the call cannot cause a null invocation; the other raise methods do the
            // same.
            CancelEventHandler handler = OpeningDocument;
            if (handler != null)
            {
                handler(this, eventArgs);
            }
        }

        private void OnOpenedDocument()
        {
            EventHandler handler = OpenedDocument;
            if (handler != null)
            {
                handler(this, EventArgs.Empty);
            }
        }

        private void OnOpeningDocumentFolder(CancelEventArgs eventArgs)
        {
            if (eventArgs == null)
            {
                throw new ArgumentNullException("eventArgs");
            }

            CancelEventHandler handler = OpeningDocumentFolder;
            if (handler != null)
            {
                handler(this, eventArgs);
            }
        }

        private void OnOpenedDocumentFolder()
        {
            EventHandler handler = OpenedDocumentFolder;
            if (handler != null)
            {
                handler(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// Runs after the registration's SaveCommand; the saved document's Id becomes the
        /// reference.
        /// </summary>
        private void DocumentRegistration_Saved(object sender, EventArgs eventArgs)
        {
            DocumentRegistrationViewModel viewModel = sender as DocumentRegistrationViewModel;
            if (viewModel != null)
            {
                DocumentId = viewModel.Document.Id;
            }
        }

        /// <summary>
        /// Confirming the registration dialog is what triggers the save, through the registration's
        /// SaveCommand, which then raises Saved.
        /// </summary>
        private void DocumentRegistration_DialogConfirmed(object sender, EventArgs eventArgs)
        {
            DocumentRegistrationDialogViewModel viewModel = sender as DocumentRegistrationDialogViewModel;
            if (viewModel != null)
            {
                viewModel.DocumentRegistration.SaveCommand.Execute(null);
            }
        }

        private void DocumentSelection_DialogConfirmed(object sender, EventArgs eventArgs)
        {
            DocumentSelectionViewModel viewModel = sender as DocumentSelectionViewModel;
            if (viewModel != null)
            {
                // Only a document node sets the reference; when a folder or nothing is selected,
                // DocumentId stays unchanged.
                BRANODEX.File.DocumentTreeViewItemModel selectedModel = viewModel.DossierTree.SelectedItem as BRANODEX.File.DocumentTreeViewItemModel;
                if (selectedModel != null)
                {
                    string path = selectedModel.Document.Uri.LocalPath;
                    string documentDirectoryPath = Path.GetDirectoryName(path);
                    // Directories under the digital-dossier root are passed through SStripFilePath
                    // before the lookup; other directories are used as they are.
                    if (!string.IsNullOrEmpty(documentDirectoryPath) && documentDirectoryPath.Contains(SDigDos))
                    {
                        documentDirectoryPath = PMmisc.SStripFilePath(documentDirectoryPath);
                    }

                    // Directory and file name are lowercased before being compared with Pad and
                    // Naam; when no row matches, DocumentId becomes null.
                    documentDirectoryPath = documentDirectoryPath?.ToLower();
                    string documentFileName = Path.GetFileName(path).ToLower();
                    DocumentId = _dbContext.Documenten.FirstOrDefault(d => d.RelatieID == RelationId && d.Pad == documentDirectoryPath && d.Naam == documentFileName)?.ID;
                }
            }
        }

        private void DocumentReferenceBoxViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Only DocumentId changes are handled; every other property change is ignored.
            if (eventArgs.PropertyName == "DocumentId")
            {
                if (DocumentId.HasValue)
                {
                    BRANODEX.Domain.Document document;
                    using (var db = BRANODEX.Domain.Entities.CreateDbContext(BRANODEX.Domain.Entities.DbConnectionString)) 
                    { 
                        // Raw query on tblDocs: the columns are aliased to ID, Naam and Folder so
                        // they map onto Document properties, and SingleOrDefault gives null when
                        // the ID has no row.
                        document = db.Database.SqlQuery<BRANODEX.Domain.Document>("SELECT Doc_id ID, Naam, Pad Folder FROM tblDocs WHERE Doc_id = @p0", DocumentId.Value).SingleOrDefault();
                    }

                    if (document != null)
                    {
                        DocumentPath = document.Path;
                        string digitaalDossier = ConfigService.Current.DigitaalDossier;
                        // A path that does not contain the digital-dossier root is rebuilt by
                        // SCreateFullFilePath from its directory and file name; one that does is
                        // kept as it is.
                        if (!DocumentPath.Contains(digitaalDossier))
                        {
                            string documentDirectoryPath = Path.GetDirectoryName(DocumentPath);
                            string documentFileName = Path.GetFileName(DocumentPath);
                            DocumentPath = PMmisc.SCreateFullFilePath(documentDirectoryPath, documentFileName);
                        }
                        // Returning here keeps the ID and its path; the lines below run only when
                        // there is no ID or no row for it.
                        return;
                    }
                }

                // An ID without a matching row is cleared as well, so a stale ID does not stay
                // referenced.
                DocumentId = null;
                DocumentPath = null;
            }
        }

        private readonly BRANODEX.ModelRegistratie.Entities _dbContext;
        private Int32? _relationId;
        private DocumenttypeID? _documentType;
        private Int32? _documentId;
        private string _documentPath;
    }
}
