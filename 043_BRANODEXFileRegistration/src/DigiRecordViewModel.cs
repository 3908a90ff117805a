/*
 * Lets the user pick a target folder in a DigiRecord dossier tree, optionally choose a workflow
 * template, and upload the document's source file there, then stores the returned id on the
 * wrapped DocumentViewModel. The constructor subscribes to its own and the document's
 * PropertyChanged, builds the commands and loads the tree. Later changes to the document, the tree
 * selection, IsEnabled and IsRequired go through the handlers, which reload the tree, set Dossier,
 * reset validation and re-raise the visibility properties. IsUpdating is set around these
 * re-raises so the view model's own handler skips them. The tree and template list are built
 * lazily on first access and then cached.
 */
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.File.DigiRecord;
using BRANODEX.File.Workflows.ViewModels;
using BRANODEX.ModelRegistratie;
using BRANODEX.Online;
using BRANODEX.Online.DigiRecord;
using System;
using System.Linq;
using System.Windows.Input;
using Document = BRANODEX.Online.DigiRecord.Document;

namespace BRANODEX.File.Registration
{
  public sealed class DigiRecordViewModel : ValidatableViewModel, IVisible, IDisposable
  {
    #region Fields

      /// <summary>
      /// Wrapped document; its DigiRecordDocumentId being set marks the file as already uploaded,
      /// which hides the tree and blocks saving.
      /// </summary>
      private DocumentViewModel _document;
      private IDossier _dossier;
      /// <summary>
      /// Cached on first successful build in DossierTree; later accesses reuse it as long as the
      /// DigiRecord gates pass.
      /// </summary>
      private IDossierTreeViewModel _dossierTree;
      private bool _isVisible = true;
      /// <summary>
      /// Cached relative folder path of the uploaded document, filled by DocumentDirectoryPath.
      /// </summary>
      private string _documentDirectoryPath;
      /// <summary>
      /// Cached by WorkflowTemplateList; stays null after a failed build, so the next access tries
      /// again.
      /// </summary>
      private IWorkflowTemplateListViewModel _workflowTemplateList;

      private bool _isRequired;
      /// <summary>
      /// Set once by Dispose; the CanExecute methods return false after it.
      /// </summary>
      private bool _disposed;

    #endregion

    #region Constructors

      public DigiRecordViewModel(DocumentViewModel document)
      {
        // Subscribed before Document is assigned, so the Document setter's change notification
        // already reaches DigiRecord_PropertyChanged and resets IsValidated.
        PropertyChanged += DigiRecord_PropertyChanged;

        Document = document ?? throw new ArgumentNullException(nameof(document));
        Document.PropertyChanged += Document_PropertyChanged;

        InitializeCommands();
        // Runs last because it needs Document and raises visibility changes handled by the
        // subscribed handler.
        UpdateDossierTree();
      }

      private void InitializeCommands()
      {
        ConnectDossierToRelationCommand = new RelayCommand(execute => ConnectDossierToRelation(), canExecute => CanConnectDossierToRelation());
        DisconnectDossierFromRelationCommand = new RelayCommand(execute => DisconnectDossierFromRelation(), canExecute => CanDisconnectDossierFromRelation());

        SaveCommand = new RelayCommand(execute => Save(), canExecute => CanSave());

        ClearCommand = new RelayCommand(execute => Clear());
      }

    #endregion

    #region Properties

      private DocumentViewModel Document
      {
        get { return _document; }
        set { SetProperty(ref _document, value); }
      }

      public IDossier Dossier
      {
        get => _dossier;
        private set
        {
          // Equality is by Uri, so a different object for the same dossier, or null replacing
          // null, raises no events.
          if (value?.Uri == _dossier?.Uri)
            return;

          OnPropertyChanging();
          _dossier = value;
          OnPropertyChanged();
        }
      }

      public IDossierTreeViewModel DossierTree
      {
        get
        {
          // These checks run on every access, so disabling hides a tree that is already cached;
          // null then disables validation and tree loading.
          if (!IsEnabled || !ConfigService.Current.UserSettings.IsDigiRecordEnabled() || !ConfigService.Current.UserSettings.HasDigiRecordLicenseeNumber())
            return null;

          if (_dossierTree != null)
            return _dossierTree;

          try
          {
            var client = ApiAccess.CreateDigiRecordClient(ConfigService.Current.UserSettings.GetDigiRecordLicenseeNumber());
            var dossierService = new DossierService(client);
            var iconService = new BRANODEX.CompositeControls.IconService();
            _dossierTree = new DossierTreeViewModel(dossierService, iconService);
            _dossierTree.PropertyChanged += DossierTree_PropertyChanged;
            return _dossierTree;
          }
          catch (OperationCanceledException)
          {
            // Setting IsEnabled inside this getter re-enters DigiRecord_PropertyChanged, which
            // re-raises the visibility properties and validates.
            BRANODEX.CompositeControls.Show.Dialog.Error("Aanmelden bij DigiRecord is niet gelukt en zal uitgeschakeld worden");
            IsEnabled = false;
            return null;
          }
          catch (Exception e)
          {
            BRANODEX.CompositeControls.Show.Dialog.Error(e.Message, e.ToString());
            IsEnabled = false;
            return null;
          }
        }
      }

      public bool IsDossierTreeVisible
      {
        get
        {
          if (!IsEnabled)
            return false;

          // The tree is offered only until the document has a DigiRecord id.
          return !Document.DigiRecordDocumentId.HasValue;
        }
      }

      public string DocumentDirectoryPath
      {
        get
        {
          // An empty cached path counts as not cached, so a document in the dossier's root folder,
          // whose path is "", is looked up again on each access.
          if (!string.IsNullOrEmpty(_documentDirectoryPath))
            return _documentDirectoryPath;

          // Returns null until the document is uploaded and DigiRecord is configured and
          // authenticated.
          if (!Document.DigiRecordDocumentId.HasValue || !DigiRecordAccess.IsConfigured() || !DigiRecordAccess.IsAuthenticated())
            return null;

          var client = ApiAccess.CreateDigiRecordClient();
          var document = client.Documents.LocateDocument(Document.DigiRecordDocumentId.Value);
          if (document == null)
            return null;

          _documentDirectoryPath = GetDirectoryPath(document, client);
          return _documentDirectoryPath;
        }
      }

      /// <summary>
      /// Builds the folder path from the dossier root down to the document's folder. Example: root
      /// R holds A, and A holds B; for a document in B it adds B, then A because B's parent is A
      /// and not R, stops because A's parent is R, and after reversing returns "A/B". Returns ""
      /// for a document in the root folder and null when the dossier is not found.
      /// </summary>
      private string GetDirectoryPath(Document document, IDigiRecordClient client)
      {
        if (document == null) throw new ArgumentNullException(nameof(document));
        if (client == null) throw new ArgumentNullException(nameof(client));

        var dossier = client.Dossiers.GetDossier(document.DossierId);
        if (dossier == null) return null;

        var directoryNames = new System.Collections.Generic.List<string>();

        var folder = client.Folders.GetFolder(document.DossierId, document.FolderId);
        if (folder != null && folder.Id != dossier.RootFolderId)
        {
          directoryNames.Add(folder.Name);

          // Stops at the root folder, at a folder with no parent, or when a lookup returns null;
          // names gathered so far are kept.
          while (folder != null && folder.ParentId != null && folder.ParentId != dossier.RootFolderId)
          {
            folder = client.Folders.GetFolder(folder.DossierId, folder.ParentId.Value);
            if (folder != null)
              directoryNames.Add(folder.Name);
          }

          directoryNames.Reverse();
        }

        return string.Join("/", directoryNames);
      }

      public IWorkflowTemplateListViewModel WorkflowTemplateList
      {
        get
        {
          // Same gates as DossierTree, but a failure below only shows the error and does not
          // disable the model.
          if (!IsEnabled || !ConfigService.Current.UserSettings.IsDigiRecordEnabled() || !ConfigService.Current.UserSettings.HasDigiRecordLicenseeNumber())
            return null;

          if (_workflowTemplateList != null)
            return _workflowTemplateList;

          try
          {
            var client = ApiAccess.CreateDigiRecordClient(ConfigService.Current.UserSettings.GetDigiRecordLicenseeNumber());
            _workflowTemplateList = new WorkflowTemplateListViewModel(new WorkflowService(client));
            return _workflowTemplateList;
          }
          catch (Exception e)
          {
            BRANODEX.CompositeControls.Show.Dialog.Error(e.Message, e.ToString());
            return null;
          }
        }
      }

      public bool IsWorkflowTemplateListVisible
      {
        get
        {
          if (!IsEnabled)
            return false;

          // Touching WorkflowTemplateList here may create it; the list shows only before upload,
          // with a dossier selected and at least one template loaded.
          return !Document.DigiRecordDocumentId.HasValue && Dossier != null && WorkflowTemplateList != null && WorkflowTemplateList.Items.Any();
        }
      }

      public bool IsVisible
      {
        get { return _isVisible; }
        set { SetProperty(ref _isVisible, value); }
      }

      public bool IsRequired
      {
        get { return _isRequired; }
        set { SetProperty(ref _isRequired, value); }
      }

    #endregion

    #region ValidatableViewModel Members

      /// <summary>
      /// Only DossierTree is validated; an empty string means valid. The check is skipped when
      /// disabled, read-only, already uploaded or when no tree can be built.
      /// </summary>
      public override string this[string propertyName]
      {
        get
        {
          var validationMessage = string.Empty;

          switch (propertyName)
          {
            case nameof(DossierTree):
              if (IsEnabled && !IsReadOnly)
              {
                if (!Document.DigiRecordDocumentId.HasValue && DossierTree != null)
                {
                  var selectedFolder = DossierTree.SelectedItem as IFolderTreeViewItemModel;
                  // A selected dossier node that is not a folder also counts as no target folder.
                  if (selectedFolder == null)
                  {
                    validationMessage = "Geen doelmap geselecteerd";
                  }
                  else
                  {
                    if (selectedFolder.Folder.DocumentExists(Document.FileName))
                      validationMessage = "Op deze locatie bestaat al een gelijknamig bestand";
                  }
                }
              }
              break;
          }

          return validationMessage;
        }
      }

      protected override bool Validate()
      {
        // The result is computed before the notification, so it reflects the state at the call.
        var validationResult = string.IsNullOrEmpty(this[nameof(DossierTree)]);

        // DossierTree is re-raised so bindings query the error again; IsUpdating keeps
        // DigiRecord_PropertyChanged from resetting IsValidated.
        IsUpdating = true;
        OnPropertyChanged(nameof(DossierTree));
        IsUpdating = false;

        IsValidated = true;

        return validationResult;
      }

    #endregion

    #region Commands

      public ICommand ConnectDossierToRelationCommand { get; private set; }

      private bool CanConnectDossierToRelation()
      {
        if (_disposed)
          return false;

        // Connecting needs a relation that has no dossier yet and a dossier selected in the tree.
        if (Document.Relation == null)
          return false;

        if (Document.Relation.DigiRecordDossierID.HasValue)
          return false;

        if (Dossier == null)
          return false;

        return true;
      }

      private void ConnectDossierToRelation()
      {
        using (var entities = GetDbContext())
        {
          // Single throws unless exactly one stored relation matches the in-memory relation's ID.
          var documentRelation = entities.Relaties.Single(duplicateDocument => duplicateDocument.ID == Document.Relation.ID);
          // The dossier's Guid comes from its IEntity<Guid> view, not from its Uri.
          var dossierId = ((BRANODEX.CompositeControls.IEntity<Guid>)Dossier).Id;
          documentRelation.DigiRecordDossierID = dossierId;
          documentRelation.ShouldValidateEntity = false;
          entities.Save();

          // The in-memory relation is updated too, so the Can/visible checks and UpdateDossierTree
          // see the link without reloading it.
          Document.Relation.DigiRecordDossierID = dossierId;
          Document.Relation.ShouldValidateEntity = false;
        }

        // With the link set, the reload shows only the linked dossier.
        UpdateDossierTree();
      }

      public bool IsConnectDossierToRelationVisible
      {
        get
        {
          if (IsEnabled && !IsReadOnly)
          {
            if (!Document.DigiRecordDocumentId.HasValue && Document.Relation != null)
            {
              if (!Document.Relation.DigiRecordDossierID.HasValue)
                return Dossier != null;
            }
          }

          return false;
        }
      }

      public ICommand DisconnectDossierFromRelationCommand { get; private set; }

      private bool CanDisconnectDossierFromRelation()
      {
        if (_disposed)
          return false;

        if (Document.Relation?.DigiRecordDossierID == null)
          return false;

        return true;
      }

      private void DisconnectDossierFromRelation()
      {
        using (var entities = GetDbContext())
        {
          // If the stored relation is gone, the method returns without clearing the in-memory link
          // or reloading the tree.
          var documentRelation = entities.Relaties.SingleOrDefault(r => r.ID == Document.Relation.ID);
          if (documentRelation == null)
            return;

          documentRelation.DigiRecordDossierID = null;
          documentRelation.ShouldValidateEntity = false;
          entities.Save();

          Document.Relation.DigiRecordDossierID = null;
          Document.Relation.ShouldValidateEntity = false;
        }

        UpdateDossierTree();
      }

      public bool IsDisconnectDossierFromRelationVisible
      {
        get
        {
          if (IsEnabled && !IsReadOnly)
          {
            // Uses Document.Id, not DigiRecordDocumentId, to decide whether the unlink button
            // shows.
            if (!Document.Id.HasValue)
            {
              var documentRelation = Document.Relation;
              if (documentRelation == null)
                return false;

              return documentRelation.DigiRecordDossierID.HasValue;
            }
          }

          return false;
        }
      }

      public ICommand SaveCommand { get; private set; }

      private bool CanSave()
      {
        // IsValid comes from the base class.
        return !_disposed && IsEnabled && !IsReadOnly && IsValid && !Document.DigiRecordDocumentId.HasValue;
      }

      private void Save()
      {
        // Saving is raised before CanSave is checked again, so handlers run even when nothing gets
        // uploaded and any state they change is seen by the check.
        OnSaving();

        if (CanSave())
        {
          var selectedFolder = DossierTree.SelectedItem as IFolderTreeViewItemModel;
          if (selectedFolder != null)
          {
            var targetFolder = selectedFolder.Folder;

            // The duplicate-name check is repeated here because files in the folder may have
            // changed since validation; on a clash the selection is cleared and nothing is
            // uploaded.
            if (targetFolder.DocumentExists(Document.FileName))
            {
              BRANODEX.CompositeControls.Show.Dialog.Information(LocalizationSource.Instance["RegisterDocument_DigiRecord_ErrorMessage_AlreadyRegistered_Message"], LocalizationSource.Instance["RegisterDocument_DigiRecord_ErrorMessage_AlreadyRegistered_Title"], null);

              DossierTree.ClearSelection();

              return;
            }
            // Opened read-only and closed when the upload returns.
            using (var fileStream = new System.IO.FileStream(Document.SourcePath, System.IO.FileMode.Open, System.IO.FileAccess.Read))
            {
              // The six document fields fill the localized template's placeholders in this order.
              var documentDescription = string.Format(LocalizationSource.Instance["RegisterDocument_DigiRecordDocument_Description"], Document.Reference, Document.Keywords, Document.Subject, Document.Remarks, Document.AuthorName, Document.YearCode);

              var additionalMetadata = new System.Collections.Specialized.NameValueCollection { { "Description", documentDescription } };
              var document = targetFolder.CreateDocument(fileStream, Document.FileName, additionalMetadata);

              // When the created document exposes no Guid id, no id is recorded and Saved is not
              // raised.
              var documentId = (document as BRANODEX.CompositeControls.IEntity<Guid>)?.Id;
              if (documentId != null)
              {
                // The workflow is started on the new document before the id is stored on Document.
                if (WorkflowTemplateList?.SelectedItem != null)
                  WorkflowTemplateList.SelectedItem.WorkflowTemplate.CreateWorkflow(document);

                // Setting the id fires Document_PropertyChanged, which hides the tree and
                // re-raises DocumentDirectoryPath.
                Document.DigiRecordDocumentId = documentId;
                OnSaved();
              }
            }
          }
        }
      }

      public ICommand ClearCommand { get; private set; }

      private void Clear()
      {
        // Setting Dossier to null makes DigiRecord_PropertyChanged clear the template list when
        // Dossier had a value.
        Dossier = null;
        if (DossierTree != null)
        {
          DossierTree.ClearSelection();
          DossierTree.Clear();
        }
        if (WorkflowTemplateList != null)
          WorkflowTemplateList.Clear();
      }

      private IDossier GetSelectedDossier()
      {
        // Precondition: SelectedItem is not null and is itself a dossier node or has one among its
        // ancestors; the caller checks the null case.
        ITreeViewItemModel target = DossierTree.SelectedItem;
        while (!(target is IDossierTreeViewItemModel))
          target = target.Parent;
        return ((IDossierTreeViewItemModel)target).Dossier;
      }

      private void UpdateDossierTree()
      {
        // Clear runs first, so the selection and any loaded dossiers are dropped before reloading.
        Clear();
        if (DossierTree != null)
        {
          if (!Document.DigiRecordDocumentId.HasValue)
          {
            if (Document.Relation?.DigiRecordDossierID != null)
            {
              // A relation linked to a dossier loads only that dossier.
              DossierTree.LoadDossier(Document.Relation.DigiRecordDossierID);

              if (!DossierTree.Items.Any())
              {
                BRANODEX.CompositeControls.Show.Dialog.Information("Het aan deze relatie gekoppelde DigiRecord dossier kan niet worden gevonden.\r\n\r\nDeze wordt automatisch ontkoppeld.");
                // Disconnecting calls UpdateDossierTree again, which now finds no link and loads
                // all dossiers.
                DisconnectDossierFromRelation();
              }
            }
            else
            {
              // Without a linked dossier, every available dossier is loaded for selection.
              DossierTree.LoadDossiers();
            }
          }
        }

        // These are raised outside IsUpdating, so DigiRecord_PropertyChanged also resets
        // IsValidated for each.
        OnPropertyChanged(nameof(IsConnectDossierToRelationVisible));
        OnPropertyChanged(nameof(IsDisconnectDossierFromRelationVisible));
        OnPropertyChanged(nameof(IsWorkflowTemplateListVisible));
      }

    #endregion

    #region Saving-event

      public event EventHandler Saving;

      private void OnSaving()
      {
        Saving?.Invoke(this, EventArgs.Empty);
      }

      public event EventHandler Saved;

      private void OnSaved()
      {
        Saved?.Invoke(this, EventArgs.Empty);
      }

    #endregion

    #region Utility

      /// <summary>
      /// Each call returns a new context; callers dispose it with using.
      /// </summary>
      private static Entities GetDbContext()
      {
        return Entities.CreateDbContext(ConfigService.Current.SqlConnectionString);
      }

    #endregion

    #region Event handlers

      private void DigiRecord_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
      {
        if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

        // Skips notifications raised inside IsUpdating blocks, such as the visibility re-raises
        // and Validate's refresh.
        if (IsUpdating)
          return;

        IsValidated = false;

        switch (eventArgs.PropertyName)
        {
          case nameof(IsRequired):
            // Making the section required turns on the DigiRecord user setting if needed and
            // enables the model; setting it back to false changes nothing.
            if (IsRequired)
            {
              if (!ConfigService.Current.UserSettings.IsDigiRecordEnabled())
                ConfigService.Current.UserSettings.EnableDigiRecord();
              IsEnabled = true;
            }
            break;

          case nameof(Dossier):
            if (WorkflowTemplateList != null)
            {
              // Templates follow the selected dossier; without one the list is emptied.
              if (Dossier != null)
                WorkflowTemplateList.LoadWorkFlowTemplates(Dossier);
              else
                WorkflowTemplateList.Clear();
            }
            break;

          case nameof(IsEnabled):
            // Enabling reloads the tree, then the visibility properties are re-raised and
            // validation runs for the new state.
            if (IsEnabled)
              UpdateDossierTree();
            IsUpdating = true;
            OnPropertyChanged(nameof(IsConnectDossierToRelationVisible));
            OnPropertyChanged(nameof(IsDisconnectDossierFromRelationVisible));
            OnPropertyChanged(nameof(IsDossierTreeVisible));
            OnPropertyChanged(nameof(IsWorkflowTemplateListVisible));
            IsUpdating = false;
            Validate();
            break;
        }
      }

      private void Document_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
      {
        if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

        // Changes made while the document itself is updating are ignored.
        if (Document.IsUpdating)
          return;

        switch (eventArgs.PropertyName)
        {
          case nameof(DocumentViewModel.FileName):
            IsValidated = false;
            // Re-raising DossierTree makes bindings re-evaluate the same-name check for the new
            // file name.
            OnPropertyChanged(nameof(DossierTree));
            break;

          case nameof(DocumentViewModel.DigiRecordDocumentId):
            IsUpdating = true;
            OnPropertyChanged(nameof(IsDossierTreeVisible));
            OnPropertyChanged(nameof(IsWorkflowTemplateListVisible));
            OnPropertyChanged(nameof(IsConnectDossierToRelationVisible));
            OnPropertyChanged(nameof(IsDisconnectDossierFromRelationVisible));
            OnPropertyChanged(nameof(DocumentDirectoryPath));
            IsUpdating = false;
            break;

          case nameof(DocumentViewModel.Relation):
            // A different relation may link a different dossier, so the tree is rebuilt from
            // scratch.
            UpdateDossierTree();
            break;
        }
      }

      private void DossierTree_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
      {
        if (eventArgs == null) throw new ArgumentNullException(nameof(eventArgs));

        // Notifications raised while the tree is updating itself are skipped.
        if (DossierTree != null && DossierTree.IsUpdating)
          return;

        IsValidated = false;

        switch (eventArgs.PropertyName)
        {
          case nameof(ITreeViewModel.SelectedItem):
            // The selected node, or its nearest dossier ancestor, decides Dossier; no selection
            // clears it.
            if (DossierTree?.SelectedItem != null)
              Dossier = GetSelectedDossier();
            else
              Dossier = null;
            // Raised outside IsUpdating so the folder-selection error refreshes and validation is
            // reset.
            OnPropertyChanged(nameof(DossierTree));

            IsUpdating = true;
            OnPropertyChanged(nameof(IsConnectDossierToRelationVisible));
            OnPropertyChanged(nameof(IsWorkflowTemplateListVisible));
            IsUpdating = false;
            break;
        }
      }

    #endregion

    #region IDisposable Members

      public void Dispose()
      {
        Dispose(true);
        GC.SuppressFinalize(this);
      }

      /// <summary>
      /// Runs its body once; the _disposed flag makes repeated calls do nothing.
      /// </summary>
      private void Dispose(bool disposing)
      {
        if (_disposed)
          return;

        if (disposing)
        {
          // Nulling the commands detaches them from bindings.
          ConnectDossierToRelationCommand = null;
          DisconnectDossierFromRelationCommand = null;
          SaveCommand = null;
          ClearCommand = null;

          // Detaching the tree handler goes through the DossierTree getter and its gates.
          if (DossierTree != null)
            DossierTree.PropertyChanged -= DossierTree_PropertyChanged;
          if (Document != null)
            Document.PropertyChanged -= Document_PropertyChanged;
          PropertyChanged -= DigiRecord_PropertyChanged;
        }

        _disposed = true;
      }

    #endregion
  }
}
