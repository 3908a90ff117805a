/*
 * Holds the editable state of one document record, loads it from and saves it to the Entities
 * context, and exposes ICommand objects for a form. Document_PropertyChanged keeps two file-name
 * chains in step. SourcePath splits into SourceDirectoryPath and SourceFileName, and then into
 * SourceName and SourceExtension. Path splits into DirectoryPath and FileName, and then into Name
 * and Extension. Editing a single part rebuilds the whole path, and the IsProcessing flags plus
 * the base IsUpdating flag stop these chains from feeding back into themselves. Save inserts when
 * Id is null and updates otherwise, storing DirectoryPath relative to the DigitaalDossier root
 * where it can; Load(int) reverses that conversion.
 */
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;
using static BRANODEX.CompositeControls.Show;
using BRANODEX.Configuration;
using BRANODEX.File.RecordFile;
using BRANODEX.ModelRegistratie;
using BRANODEX.Services;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Input;

namespace BRANODEX.File.Registration
{
   /// <summary>
   /// Validation comes from the data-annotation attributes on the properties and is read through
   /// the string indexer. The base class supplies IsEnabled, IsReadOnly, IsValid, IsValidated and
   /// IsUpdating. Dispose only detaches the commands and the change handler. The Entities context
   /// passed in is never disposed here, so the caller keeps ownership of it.
   /// </summary>
   public class DocumentViewModel : ValidatableViewModel, IDisposable
   {
      /// <summary>
      /// Read once in the constructor from InstellingenService.Current; only IsKeywordsEditable
      /// consults it afterwards.
      /// </summary>
      private readonly InstellingenService _settingsService;
      /// <summary>
      /// Used for every lookup, load and save. Entities put into Relation, Person, Type and
      /// RegistrantEmployee are queried through this same context, and Create and Update then store
      /// them with it.
      /// </summary>
      private readonly Entities _dbContext;
      /// <summary>
      /// Null until a document is loaded or created. A value makes Save call Update instead of
      /// Create, and it disables the file, relation and name editing that require !Id.HasValue.
      /// </summary>
      private int? _id;
      private string _initialSourceDirectoryPath;
      private string _sourcePath;
      private bool _sourcePathReadOnly;
      /// <summary>
      /// True while SourcePath is being split, so the part cases of the handler do not rebuild
      /// SourcePath from parts that are only half assigned.
      /// </summary>
      private bool _processingSourcePath;
      private string _sourceDirectoryPath;
      private string _sourceFileName;
      /// <summary>
      /// True while SourceFileName is being split into SourceName and SourceExtension, for the same
      /// reason as the flag above.
      /// </summary>
      private bool _processingSourceFileName;
      private string _sourceName;
      private string _sourceExtension;
      private string _path;
      /// <summary>
      /// Same guard for the target chain: true while Path is being split into DirectoryPath and
      /// FileName.
      /// </summary>
      private bool _processingPath;
      private string _directoryPath;
      private string _fileName;
      /// <summary>
      /// True while FileName is being split into Name and Extension, so those assignments do not
      /// rebuild Path.
      /// </summary>
      private bool _processingFileName;
      private string _name;
      private string _extension;
      private Relatie _relation;
      private bool _relationReadOnly;
      private Persoon _person;
      private bool _personReadOnly;
      private string _subject;
      private string _reference;
      private string _keywords;
      private string _yearCode;
      private string _authorName;
      private string _remarks;
      private Documenttype _type;
      private bool _typeReadOnly;
      private DateTime? _validFrom;
      private bool _validFromReadOnly;
      private DateTime? _validThru;
      private bool _validThruReadOnly;
      private PersoneelsLid _registrantEmployee;
      private DateTime? _registeredOn;
      private Guid? _digiRecordDocumentId;

      public DocumentViewModel(Entities dbContext)
      {
         // A null context throws at once instead of failing on the first query.
         if (dbContext == null)
            throw new ArgumentNullException("dbContext");

         _dbContext = dbContext;

         // Commands exist before Load runs, and the handler is attached before the defaults are
         // assigned. As a result, the registrant and date set by Load already pass through
         // Document_PropertyChanged.
         InitializeCommands();

         PropertyChanged += Document_PropertyChanged;

         _settingsService = InstellingenService.Current;
         // Materialised with ToArray, sorted by Naam, so the picker list is queried only once per
         // instance.
         DocumentTypes = dbContext.Documenttypen.OrderBy(documentType => documentType.Naam).ToArray();

         Load();
      }

      /// <summary>
      /// Each command pairs an action with a CanX predicate. Every predicate tests _disposed, so
      /// commands still referenced after Dispose report that they cannot run.
      /// </summary>
      private void InitializeCommands()
      {
         SelectFileCommand = new RelayCommand(p => SelectFile(), p => CanSelectFile());
         ClearFileCommand = new RelayCommand(p => ClearFile(), p => CanClearFile());
         SelectRelationCommand = new RelayCommand(p => SelectRelation(), p => CanSelectRelation());
         ClearRelationCommand = new RelayCommand(p => ClearRelation(), p => CanClearRelation());
         SelectPersonCommand = new RelayCommand(p => SelectPerson(), p => CanSelectPerson());
         ClearPersonCommand = new RelayCommand(p => ClearPerson(), p => CanClearPerson());
         SelectKeywordCommand = new RelayCommand(p => SelectKeyword(), p => CanSelectKeyword());
         ClearKeywordsCommand = new RelayCommand(p => ClearKeywords(), p => CanClearKeywords());

         // The parameter goes through Convert.ToInt32. A null parameter becomes 0, which CanLoad
         // rejects. A non-numeric string throws FormatException.
         LoadCommand = new RelayCommand(param => Load(Convert.ToInt32(param)), param => CanLoad(Convert.ToInt32(param)));
         SaveCommand = new RelayCommand(param => Save(), param => CanSave());
         ClearCommand = new RelayCommand(param => Clear(), param => CanClear());
      }

      /// <summary>
      /// These are plain auto-properties, so setting them to null raises no change notification.
      /// </summary>
      private void DisposeCommands()
      {
         SelectFileCommand = null;
         ClearFileCommand = null;
         SelectRelationCommand = null;
         ClearRelationCommand = null;
         SelectPersonCommand = null;
         ClearPersonCommand = null;
         SelectKeywordCommand = null;
         ClearKeywordsCommand = null;

         LoadCommand = null;
         SaveCommand = null;
         ClearCommand = null;
      }

      /// <summary>
      /// Defaults for a new document. The registrant is the employee whose ID equals the logged-in
      /// PersoonId, and RegisteredOn is the local current time. When the user is not authenticated,
      /// RegistrantEmployee keeps its current value, which is null after Clear. SingleOrDefault
      /// yields null when no employee matches and throws when several do.
      /// </summary>
      private void Load()
      {
         if (ConfigService.Current.UserSettings.IsAuthenticated())
         {
            RegistrantEmployee = _dbContext.PersoneelsLeden.SingleOrDefault(employee => employee.ID == ConfigService.Current.Credentials.PersoonId);
         }

         RegisteredOn = DateTime.Now;
      }

      /// <summary>
      /// Fixed list for the document type choice, filled once in the constructor and never
      /// refreshed.
      /// </summary>
      public IEnumerable<Documenttype> DocumentTypes
      {
         get;
      }

      public int? Id
      {
         get => _id;
         // Private setter: only Load(int), Create and Clear change Id, and the handler's Id case
         // then refreshes IsNameEditable.
         private set => SetProperty(ref _id, value);
      }

      /// <summary>
      /// Get or set the default directory.
      /// </summary>
      public virtual string InitialSourceDirectoryPath
      {
         get => _initialSourceDirectoryPath;
         set => SetProperty(ref _initialSourceDirectoryPath, value);
      }

      /// <summary>
      /// Get or set the path of original file.
      /// </summary>
      public virtual string SourcePath
      {
         get => _sourcePath;

         set => SetProperty(ref _sourcePath, value);
      }

      /// <summary>
      /// Determine if <see cref="SourcePath"/> must be read only.
      /// </summary>
      public virtual bool IsSourcePathReadOnly
      {
         // True when either this property's own flag or the model-wide IsReadOnly is set.
         // IsRelationReadOnly, IsPersonReadOnly, IsTypeReadOnly and the two validity flags follow
         // the same rule, so a read-only model forces them all.
         get => _sourcePathReadOnly || IsReadOnly;

         set => SetProperty(ref _sourcePathReadOnly, value);
      }

      /// <summary>
      /// Determine if processing the <see cref="SourcePath"/>.
      /// </summary>
      public bool IsProcessingSourcePath
      {
         get => _processingSourcePath;

         private set => SetProperty(ref _processingSourcePath, value);
      }

      /// <summary>
      /// Get or set the directory part of <see cref="SourcePath"/>.
      /// </summary>
      public virtual string SourceDirectoryPath
      {
         get => _sourceDirectoryPath;

         set => SetProperty(ref _sourceDirectoryPath, value);
      }

      /// <summary>
      /// Get or set the name part of <see cref="SourcePath"/>.
      /// </summary>
      public virtual string SourceFileName
      {
         get => _sourceFileName;

         set => SetProperty(ref _sourceFileName, value);
      }

      /// <summary>
      /// Determine if processing the <see cref="SourceFileName"/>.
      /// </summary>
      public bool IsProcessingSourceFileName
      {
         get => _processingSourceFileName;

         private set => SetProperty(ref _processingSourceFileName, value);
      }

      /// <summary>
      /// Get or set the name without extension part of <see cref="SourcePath"/>.
      /// </summary>
      public virtual string SourceName
      {
         get => _sourceName;

         set => SetProperty(ref _sourceName, value);
      }

      /// <summary>
      /// Holds the extension with its leading dot, for example ".pdf", as split off by the
      /// SourceFileName case of the change handler.
      /// </summary>
      public virtual string SourceExtension
      {
         get => _sourceExtension;

         set => SetProperty(ref _sourceExtension, value);
      }

      /// <summary>
      /// Full target path built from DirectoryPath, Name and Extension. Assigning it makes the
      /// handler split it back into DirectoryPath and FileName.
      /// </summary>
      [LocalizedDisplayName("Document_DirectoryPath_DisplayName")]
      public virtual string Path
      {
         get => _path;

         set => SetProperty(ref _path, value);
      }

      /// <summary>
      /// Determine if processing the <see cref="Path"/>.
      /// </summary>
      public bool IsProcessingPath
      {
         get => _processingPath;

         private set => SetProperty(ref _processingPath, value);
      }

      /// <summary>
      /// Get or set the absolute directory path.
      /// </summary>
      [LocalizedDisplayName("Document_DirectoryPath_DisplayName")]
      [LocalizedStringLength(MaximumLength = 500)]
      public virtual string DirectoryPath
      {
         get => _directoryPath;

         set => SetProperty(ref _directoryPath, value);
      }

      /// <summary>
      /// Get or set the filename.
      /// </summary>
      public virtual string FileName
      {
         get => _fileName;

         set => SetProperty(ref _fileName, value);
      }

      /// <summary>
      /// Determine if processing the <see cref="FileName"/>.
      /// </summary>
      public bool IsProcessingFileName
      {
         get => _processingFileName;

         private set => SetProperty(ref _processingFileName, value);
      }

      /// <summary>
      /// The file name without its extension. It is required and limited to 255 characters by the
      /// attribute, and it is rebuilt into Path when edited on its own.
      /// </summary>
      [LocalizedDisplayName("Document_Name_DisplayName")]
      [LocalizedFileName(IsRequired = true, MaximumLength = 255)]
      public virtual string Name
      {
         get => _name;

         set => SetProperty(ref _name, value);
      }

      /// <summary>
      /// Determine if the name is editable
      /// </summary>
      public virtual bool IsNameEditable => IsEnabled && !IsReadOnly && SourcePath != null && !Id.HasValue && !DigiRecordDocumentId.HasValue;

      /// <summary>
      /// Holds the dot as well, for example ".docx", set by the FileName case of the handler.
      /// </summary>
      public virtual string Extension
      {
         get => _extension;

         set => SetProperty(ref _extension, value);
      }

      /// <summary>
      /// Required for validation. The setter compares IDs rather than references, so assigning
      /// another instance of the same row, or null over null, does nothing. It raises changing and
      /// changed for both Relation and RelationId because RelationId is derived from it. A real
      /// change makes the handler clear Person.
      /// </summary>
      [LocalizedDisplayName("Document_Relation_DisplayName")]
      [LocalizedRequired]
      public virtual Relatie Relation
      {
         get => _relation;

         set
         {
            if (value?.ID == _relation?.ID)
               return;

            OnPropertyChanging(nameof(Relation));
            OnPropertyChanging(nameof(RelationId));

            _relation = value;

            OnPropertyChanged(nameof(Relation));
            OnPropertyChanged(nameof(RelationId));
         }
      }

      public virtual int? RelationId
      {
         get => Relation?.ID;

         set
         {
            if (value == Relation?.ID)
               return;

            // A null ID clears Relation. Otherwise the row is fetched from Relaties, and an ID
            // without a row leaves Relation null.
            Relation = value != null ? _dbContext.Relaties.SingleOrDefault(relation => relation.ID == value) : default(Relatie);
         }
      }

      public virtual bool IsRelationReadOnly
      {
         get => _relationReadOnly || IsReadOnly;

         set => SetProperty(ref _relationReadOnly, value);
      }

      /// <summary>
      /// Same ID-based comparison as Relation, with PersonId notifications raised alongside. The
      /// handler sets this to null whenever Relation changes.
      /// </summary>
      public virtual Persoon Person
      {
         get => _person;

         set
         {
            if (value?.ID == _person?.ID)
               return;

            OnPropertyChanging(nameof(Person));
            OnPropertyChanging(nameof(PersonId));

            _person = value;

            OnPropertyChanged(nameof(Person));
            OnPropertyChanged(nameof(PersonId));
         }
      }

      public virtual int? PersonId
      {
         get => Person?.ID;

         set
         {
            if (value == Person?.ID)
               return;

            // Finds only a person who is a contact of the current Relation through
            // RelatieContactpersonen, so an ID of someone not linked to that relation gives null.
            // The query reads Relation.ID, so Relation has to be set before this setter is used.
            Person = value != null ? _dbContext.Personen.SingleOrDefault(person => person.RelatieContactpersonen.Any(contactPerson => contactPerson.RelatieID == Relation.ID) && person.ID == value.Value) : default(Persoon);
         }
      }

      public virtual bool IsPersonReadOnly
      {
         get => _personReadOnly || IsReadOnly;

         set => SetProperty(ref _personReadOnly, value);
      }

      /// <summary>
      /// Required, up to 500 characters. When it is empty, the FileName case of the handler fills
      /// it from Name.
      /// </summary>
      [LocalizedDisplayName("Document_Subject_DisplayName")]
      [LocalizedStringLength(IsRequired = true, MaximumLength = 500)]
      public virtual string Subject
      {
         get => _subject;

         set => SetProperty(ref _subject, value);
      }

      [LocalizedDisplayName("Document_Reference_DisplayName")]
      [LocalizedStringLength(MaximumLength = 1024)]
      public virtual string Reference
      {
         get => _reference;

         set => SetProperty(ref _reference, value);
      }

      /// <summary>
      /// Comma-separated list that SelectKeyword appends to. The 60-character limit applies to the
      /// whole joined text, not to each keyword.
      /// </summary>
      [LocalizedDisplayName("Document_Keywords_DisplayName")]
      [LocalizedStringLength(MaximumLength = 60)]
      public virtual string Keywords
      {
         get => _keywords;

         set => SetProperty(ref _keywords, value);
      }

      /// <summary>
      /// Unlike the other editability flags, this one combines IsReadOnly with a setting from the
      /// settings service instead of a local field.
      /// </summary>
      public virtual bool IsKeywordsEditable => !IsReadOnly && _settingsService.GetIsDocTrefwoordenEditable();

      [LocalizedDisplayName(("Document_YearCode_DisplayName"))]
      [LocalizedStringLength(MaximumLength = 50)]
      public virtual string YearCode
      {
         get => _yearCode;

         set => SetProperty(ref _yearCode, value);
      }

      [LocalizedDisplayName("Document_AuthorName_DisplayName")]
      [LocalizedStringLength(MaximumLength = 50)]
      public virtual string AuthorName
      {
         get => _authorName;

         set => SetProperty(ref _authorName, value);
      }

      [LocalizedDisplayName("Document_Remarks_DisplayName")]
      [LocalizedStringLength(MaximumLength = 900)]
      public virtual string Remarks
      {
         get => _remarks;

         set => SetProperty(ref _remarks, value);
      }

      public virtual Documenttype Type
      {
         get => _type;

         set
         {
            if (value?.ID == _type?.ID)
               return;

            OnPropertyChanging(nameof(Type));
            OnPropertyChanging(nameof(TypeId));

            _type = value;

            OnPropertyChanged(nameof(Type));
            OnPropertyChanged(nameof(TypeId));
         }
      }

      public virtual int? TypeId
      {
         get => Type?.ID;

         set
         {
            if (value == Type?.ID)
               return;

            // Same lookup pattern as RelationId: null clears Type, and an unknown ID leaves it
            // null.
            Type = value != null ? _dbContext.Documenttypen.SingleOrDefault(documentType => documentType.ID == value) : default(Documenttype);
         }
      }

      public virtual bool IsTypeReadOnly
      {
         get => _typeReadOnly || IsReadOnly;

         set => SetProperty(ref _typeReadOnly, value);
      }

      public virtual DateTime? ValidFrom
      {
         get => _validFrom;

         set => SetProperty(ref _validFrom, value);
      }

      public virtual bool IsValidFromReadOnly
      {
         get => IsReadOnly || _validFromReadOnly;

         set => SetProperty(ref _validFromReadOnly, value);
      }

      public virtual DateTime? ValidThru
      {
         get => _validThru;

         set => SetProperty(ref _validThru, value);
      }

      public bool IsValidThruReadOnly
      {
         get => _validThruReadOnly || IsReadOnly;

         set => SetProperty(ref _validThruReadOnly, value);
      }

      /// <summary>
      /// Required. Load() sets it to the logged-in employee for new documents, and Load(int)
      /// replaces it with the stored Medewerker.
      /// </summary>
      [LocalizedDisplayName("Document_RegistrantEmployee_DisplayName")]
      [LocalizedRequired]
      public virtual PersoneelsLid RegistrantEmployee
      {
         get => _registrantEmployee;

         set
         {
            if (value?.ID == _registrantEmployee?.ID)
               return;

            OnPropertyChanging(nameof(RegistrantEmployee));
            OnPropertyChanging(nameof(RegistrantEmployeeId));

            _registrantEmployee = value;

            OnPropertyChanged(nameof(RegistrantEmployee));
            OnPropertyChanged(nameof(RegistrantEmployeeId));
         }
      }

      public virtual int? RegistrantEmployeeId
      {
         get => RegistrantEmployee?.ID;

         set
         {
            if (value == RegistrantEmployee?.ID)
               return;

            // Same lookup pattern as RelationId, against PersoneelsLeden.
            RegistrantEmployee = value != null ? _dbContext.PersoneelsLeden.SingleOrDefault(employee => employee.ID == value) : default(PersoneelsLid);
         }
      }

      /// <summary>
      /// Required. Load() defaults it to DateTime.Now, and a loaded document replaces it with
      /// DatumImport.
      /// </summary>
      [LocalizedDisplayName("Document_RegisteredOn_DisplayName")]
      [LocalizedRequired]
      public virtual DateTime? RegisteredOn
      {
         get => _registeredOn;

         set => SetProperty(ref _registeredOn, value);
      }

      /// <summary>
      /// Once this has a value, IsNameEditable is false even for a document that has no Id yet.
      /// </summary>
      public virtual Guid? DigiRecordDocumentId
      {
         get => _digiRecordDocumentId;
         set => SetProperty(ref _digiRecordDocumentId, value);
      }

      /// <summary>
      /// Determine if document has unsaved changes
      /// </summary>
      public virtual bool HasChanges
      {
         get
         {
            // Only a stored document can have changes; a new one returns false, and CanSave then
            // relies on IsValid alone. Each read queries the database, and Single throws if the
            // row is gone. DirectoryPath is compared with the absolute form of Pad, the same
            // conversion Load applies, so a stored relative path does not count as a change.
            // RegisteredOn and RegistrantEmployee are not part of the comparison.
            if (Id != null)
            {
               var document = _dbContext.Documenten.Include(d => d.Relatie).Include(d => d.Persoon).Include(d => d.Documenttype).Single(d => d.ID == Id.Value);

               return FileName != document.Naam
                  || DirectoryPath != CreateAbsoluteDirectoryPath(document.Pad)
                  || Relation?.ID != document.Relatie?.ID
                  || Person?.ID != document.Persoon?.ID
                  || Subject != document.Onderwerp
                  || Reference != document.Referentie
                  || Keywords != document.Trefwoorden
                  || YearCode != document.Jaarcode
                  || AuthorName != document.Auteur
                  || Remarks != document.Opmerking
                  || Type?.ID != document.Documenttype?.ID
                  || ValidFrom != document.GeldigheidStartdatum
                  || ValidThru != document.GeldigheidEinddatum
                  || DigiRecordDocumentId != document.DigiRecordDocumentID;
            }

            return false;
         }
      }

      /// <summary>
      /// Returns the first validation message for a property. It returns an empty string when the
      /// model is disabled or read-only, when the name matches no public property, or when the
      /// value passes. The name shown in messages comes from LocalizedDisplayNameAttribute first,
      /// then from DisplayNameAttribute. Validator.TryValidateProperty runs the validation
      /// attributes on that property; for Subject, for example, these are the required and
      /// 500-character checks.
      /// </summary>
      public override string this[string propertyName]
      {
         get
         {
            if (IsEnabled && !IsReadOnly)
            {
               var propertyInfo = GetType().GetProperty(propertyName);
               if (propertyInfo != null)
               {
                  var context = new ValidationContext(this, serviceProvider: null, items: null) { MemberName = propertyName };

                  if (propertyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).Any())
                  {
                     context.DisplayName = (propertyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).FirstOrDefault() as LocalizedDisplayNameAttribute)?.DisplayName;
                  }
                  else if (propertyInfo.GetCustomAttributes(typeof(DisplayNameAttribute), true).Any())
                  {
                     context.DisplayName = (propertyInfo.GetCustomAttributes(typeof(DisplayNameAttribute), true).FirstOrDefault() as DisplayNameAttribute)?.DisplayName;
                  }

                  var validationResults = new List<ValidationResult>();
                  if (!Validator.TryValidateProperty(propertyInfo.GetValue(this, null), context, validationResults))
                  {
                     return validationResults.First()?.ErrorMessage;
                  }
               }
            }

            return string.Empty;
         }
      }

      /// <summary>
      /// Checks every listed property without stopping at the first failure, so each field gets
      /// evaluated; Type, Person, ValidFrom and ValidThru are not in the list. The notifications
      /// that follow are raised while IsUpdating is true, and the handler returns early in that
      /// state. They therefore neither reset IsValidated nor start the path chains, while listeners
      /// can re-read the indexer. IsValidated is set last so no earlier notification can clear it
      /// again.
      /// </summary>
      protected override bool Validate()
      {
         var isValid = this.IsPropertyValid(nameof(Relation));

         if (!this.IsPropertyValid(nameof(Reference)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(Subject)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(Keywords)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(Path)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(DirectoryPath)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(Name)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(Remarks)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(AuthorName)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(YearCode)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(RegistrantEmployee)))
            isValid = false;

         if (!this.IsPropertyValid(nameof(RegisteredOn)))
            isValid = false;

         IsUpdating = true;

         OnPropertyChanged(nameof(Relation));
         OnPropertyChanged(nameof(Reference));
         OnPropertyChanged(nameof(Subject));
         OnPropertyChanged(nameof(Keywords));
         OnPropertyChanged(nameof(Path));
         OnPropertyChanged(nameof(DirectoryPath));
         OnPropertyChanged(nameof(Name));
         OnPropertyChanged(nameof(Remarks));
         OnPropertyChanged(nameof(AuthorName));
         OnPropertyChanged(nameof(YearCode));
         OnPropertyChanged(nameof(RegistrantEmployee));
         OnPropertyChanged(nameof(RegisteredOn));

         IsUpdating = false;

         IsValidated = true;

         return isValid;
      }
      #region Select File

      /// <summary>
      /// Get the command to select a file
      /// </summary>
      public ICommand SelectFileCommand { get; private set; }

      /// <summary>
      /// The source file can only be picked while the document has no Id, that is, before its first
      /// save.
      /// </summary>
      private bool CanSelectFile() => !_disposed && IsEnabled && !IsSourcePathReadOnly && !Id.HasValue;

      /// <summary>
      /// A pick counts only on OK with a non-null file that exists on disk. The dialog's
      /// DefaultFolder is kept so the next dialog opens there. Assigning SourcePath starts the
      /// split into directory, name and extension and rebuilds Path.
      /// </summary>
      private void SelectFile()
      {
         var dialogResult = Dialog.SelectFileDialog(InitialSourceDirectoryPath);

         if (dialogResult == MessageBoxResult.OK && Dialog.File != null && System.IO.File.Exists(Dialog.File))
         {
            SourcePath = Dialog.File;
            InitialSourceDirectoryPath = Dialog.DefaultFolder;
         }
      }

      /// <summary>
      /// Get the command to clear the <see cref="SourcePath"/>
      /// </summary>
      public ICommand ClearFileCommand { get; private set; }

      private bool CanClearFile() => !_disposed && IsEnabled && !IsReadOnly && !IsSourcePathReadOnly && SourcePath != null && !Id.HasValue;

      /// <summary>
      /// With DirectoryPath "D:\Archive", clearing SourcePath empties SourceFileName, which sets
      /// Path to "D:\Archive\". The Path case then keeps DirectoryPath "D:\Archive" and sets
      /// FileName, Name and Extension to null.
      /// </summary>
      private void ClearFile()
      {
         SourcePath = null;
      }

      #endregion

      #region Select Relation

      /// <summary>
      /// Get the command to select a relation
      /// </summary>
      public ICommand SelectRelationCommand { get; private set; }

      /// <summary>
      /// Picking a relation is possible only before the first save, since !Id.HasValue is required.
      /// </summary>
      private bool CanSelectRelation() => !_disposed && IsEnabled && !IsRelationReadOnly && !IsReadOnly && !Id.HasValue;

      /// <summary>
      /// The chosen relation and contact are re-read from _dbContext by ID instead of being taken
      /// from the dialog objects. Relation is assigned before Person because a Relation change
      /// makes the handler clear Person; the reverse order would lose the chosen contact. A
      /// cancelled dialog changes nothing, and a dialog result without a contact sets Person to
      /// null.
      /// </summary>
      private void SelectRelation()
      {
         var searchRelation = new ZoekRelatie
         {
            ShowRecentRelations = true
         };
         if (!searchRelation.ShowDialog().GetValueOrDefault())
            return;

         Relation = searchRelation.CurrentRelatie != null ? _dbContext.Relaties.SingleOrDefault(relation => relation.ID == searchRelation.CurrentRelatie.ID) : default(Relatie);
         Person = searchRelation.CurrentContactpersoon != null ? _dbContext.Personen.SingleOrDefault(person => person.ID == searchRelation.CurrentContactpersoon.Persoon.ID) : default(Persoon);
      }

      /// <summary>
      /// Get the command to clear the <see cref="Relation"/>
      /// </summary>
      public ICommand ClearRelationCommand { get; private set; }

      private bool CanClearRelation() => !_disposed && IsEnabled && !IsReadOnly && !IsRelationReadOnly && !Id.HasValue && Relation != null;

      private void ClearRelation()
      {
         Relation = null;
      }

      #endregion

      #region Select Person

      /// <summary>
      /// Get the command to select a person
      /// </summary>
      public ICommand SelectPersonCommand { get; private set; }

      private bool CanSelectPerson() => !_disposed && IsEnabled && !IsPersonReadOnly && !IsReadOnly && Relation != null;

      private void SelectPerson()
      {
         // The dialog lists contacts of the current relation only. CanSelectPerson guarantees that
         // Relation is not null here.
         var searchPerson = new SelectContactPersoon(Relation.ID);
         if (!searchPerson.ShowDialog().GetValueOrDefault())
            return;

         Person = searchPerson.Persoon != null ? _dbContext.Personen.SingleOrDefault(person => person.ID == searchPerson.Persoon.ID) : default(Persoon);
      }

      /// <summary>
      /// Get the command to clear the <see cref="Person"/>
      /// </summary>
      public ICommand ClearPersonCommand { get; private set; }

      private bool CanClearPerson() => !_disposed && IsEnabled && !IsPersonReadOnly && !IsReadOnly && Person != null;

      private void ClearPerson()
      {
         Person = null;
      }

      #endregion

      #region Select Keyword

      /// <summary>
      /// Get the command to select a keyword
      /// </summary>
      public ICommand SelectKeywordCommand { get; private set; }

      private bool CanSelectKeyword() => !_disposed && IsEnabled && !IsReadOnly;

      /// <summary>
      /// Appends the chosen keyword unless it is already present, compared case-insensitively. With
      /// Keywords "tax,Audit", picking "audit" leaves the text unchanged. Picking "budget" stores
      /// "tax, Audit, budget", so separators are rewritten as comma and space. Empty entries from
      /// doubled commas are dropped. A cancelled dialog or no keyword leaves Keywords as it was.
      /// </summary>
      private void SelectKeyword()
      {
         var searchKeyword = new SelectTrefwoord();
         if (!searchKeyword.ShowDialog().GetValueOrDefault() || searchKeyword.Trefwoord == null)
            return;

         if (Keywords != null)
         {
            var keywordNames = Keywords.Split(new[] { ", ", "," }, StringSplitOptions.RemoveEmptyEntries);
            if (!keywordNames.Contains(searchKeyword.Trefwoord.Naam, StringComparer.OrdinalIgnoreCase))
            {
               Keywords = string.Join(", ", keywordNames) + ", " + searchKeyword.Trefwoord.Naam;
            }
         }
         else
         {
            Keywords = searchKeyword.Trefwoord.Naam;
         }
      }

      /// <summary>
      /// Get the command to clear the <see cref="Keywords"/>
      /// </summary>
      public ICommand ClearKeywordsCommand { get; private set; }

      private bool CanClearKeywords() => !_disposed && IsEnabled && !IsReadOnly && Keywords != null;

      /// <summary>
      /// Setting null also disables ClearKeywordsCommand, since CanClearKeywords needs a non-null
      /// Keywords.
      /// </summary>
      private void ClearKeywords()
      {
         Keywords = null;
      }

      #endregion

      #region Load

      /// <summary>
      /// Get the command to load a document
      /// </summary>
      public ICommand LoadCommand { get; private set; }

      /// <summary>
      /// Rejects IDs of zero or less and queries the database for the row each time it is
      /// evaluated.
      /// </summary>
      private bool CanLoad(int documentId) => !_disposed && documentId > 0 && _dbContext.Documenten.Any(d => d.ID == documentId);

      private void Load(int documentId)
      {
         // Loading is raised before the query. If no row matches, the method returns without
         // raising Loaded and leaves every field as it was.
         OnLoading();

         var document = _dbContext.Documenten.Include(d => d.Relatie).Include(d => d.Persoon).Include(d => d.Documenttype).Include(d => d.Medewerker).SingleOrDefault(d => d.ID == documentId);
         if (document == null) return;

         Reference = document.Referentie;
         Keywords = document.Trefwoorden;
         // Subject is assigned before FileName. The FileName case of the handler fills only an
         // empty Subject, so a stored subject survives.
         Subject = document.Onderwerp;
         FileName = document.Naam;
         // Pad may be stored relative to the DigitaalDossier root, and this restores the full
         // directory before the split chain sees it.
         DirectoryPath = CreateAbsoluteDirectoryPath(document.Pad);
         Remarks = document.Opmerking;
         AuthorName = document.Auteur;
         RegisteredOn = document.DatumImport;
         YearCode = document.Jaarcode;
         RegistrantEmployee = document.Medewerker;
         ValidFrom = document.GeldigheidStartdatum;
         ValidThru = document.GeldigheidEinddatum;
         Type = document.Documenttype;
         DigiRecordDocumentId = document.DigiRecordDocumentID;
         // Relation precedes Person because changing Relation makes the handler clear Person.
         Relation = document.Relatie;
         Person = document.Persoon;
         // Id comes after all fields, so the handler's Id case refreshes IsNameEditable for the
         // loaded state.
         Id = document.ID;

         // SourcePath is set only when the file exists at DirectoryPath joined with FileName, for
         // example "D:\Archive\report.pdf". Otherwise SourcePath keeps its previous value.
         if (Id.HasValue && !string.IsNullOrEmpty(DirectoryPath) && !string.IsNullOrEmpty(FileName))
         {
            var path = System.IO.Path.Combine(DirectoryPath, FileName);
            if (System.IO.File.Exists(path))
            {
               SourcePath = path;
            }
         }

         OnLoaded();
      }

      /// <summary>
      /// Occurs when loading a document.
      /// </summary>
      public event EventHandler Loading;

      protected virtual void OnLoading()
      {
         Loading?.Invoke(this, EventArgs.Empty);
      }

      /// <summary>
      /// Occurs when the document has been loaded.
      /// </summary>
      public event EventHandler Loaded;

      protected virtual void OnLoaded()
      {
         Loaded?.Invoke(this, EventArgs.Empty);
      }

      #endregion

      #region Save

      /// <summary>
      /// Get the command to save the document
      /// </summary>
      public ICommand SaveCommand { get; protected set; }

      /// <summary>
      /// Disposed, disabled or read-only models never save, and invalid input blocks saving. An
      /// existing document also needs HasChanges, which costs a database query and is therefore
      /// tested last.
      /// </summary>
      private bool CanSave()
      {
         if (_disposed || !IsEnabled || IsReadOnly)
            return false;

         if (!IsValid)
            return false;

         if (Id.HasValue && !HasChanges)
            return false;

         return true;
      }

      /// <summary>
      /// Create or Update is chosen by Id. Saving and Saved surround the write, so an exception
      /// thrown by the context skips Saved.
      /// </summary>
      private void Save()
      {
         OnSaving();

         if (!Id.HasValue)
         {
            Create();
         }
         else
         {
            Update();
         }

         OnSaved();
      }

      /// <summary>
      /// Occurs when saving a document.
      /// </summary>
      public event EventHandler Saving;

      protected virtual void OnSaving()
      {
         Saving?.Invoke(this, EventArgs.Empty);
      }

      /// <summary>
      /// Occurs when the document has been saved.
      /// </summary>
      public event EventHandler Saved;

      protected virtual void OnSaved()
      {
         Saved?.Invoke(this, EventArgs.Empty);
      }

      private void Create()
      {
         // DirectoryPath is stored relative to the DigitaalDossier root when it lies under it.
         // Every other field is copied as is.
         var document = new Document
         {
            Relatie = Relation,
            Referentie = Reference,
            Trefwoorden = Keywords,
            Onderwerp = Subject,
            Naam = FileName,
            Pad = CreateRelativeDirectoryPath(DirectoryPath),
            Opmerking = Remarks,
            Auteur = AuthorName,
            DatumImport = RegisteredOn,
            Jaarcode = YearCode,
            Persoon = Person,
            Medewerker = RegistrantEmployee,
            GeldigheidStartdatum = ValidFrom,
            GeldigheidEinddatum = ValidThru,
            Documenttype = Type,
            DigiRecordDocumentID = DigiRecordDocumentId
         };

         // After the save, document.ID is copied into Id, so later saves go through Update and the
         // Id case of the handler refreshes editability.
         _dbContext.Documenten.Add(document);
         _dbContext.Save();

         // Update id
         Id = document.ID;
      }

      private void Update()
      {
         // Single throws if the row no longer exists. All fields are written back, changed or not,
         // and the context's Save persists them.
         var document = _dbContext.Documenten.Single(d => d.ID == Id);
         document.Relatie = Relation;
         document.Referentie = Reference;
         document.Trefwoorden = Keywords;
         document.Onderwerp = Subject;
         document.Naam = FileName;
         document.Pad = CreateRelativeDirectoryPath(DirectoryPath);
         document.Opmerking = Remarks;
         document.Auteur = AuthorName;
         document.DatumImport = RegisteredOn;
         document.Jaarcode = YearCode;
         document.Persoon = Person;
         document.Medewerker = RegistrantEmployee;
         document.GeldigheidStartdatum = ValidFrom;
         document.GeldigheidEinddatum = ValidThru;
         document.Documenttype = Type;
         document.DigiRecordDocumentID = DigiRecordDocumentId;

         _dbContext.Save();
      }

      #endregion

      #region Clear

      /// <summary>
      /// Get the command to clear the document
      /// </summary>
      public ICommand ClearCommand { get; protected set; }

      private bool CanClear() => !_disposed && IsEnabled && !IsReadOnly;

      /// <summary>
      /// Resets the form to a new document. Clearing Relation also clears Person through the
      /// handler, and clearing SourcePath and Path empties all their split parts.
      /// RegistrantEmployee and RegisteredOn are nulled first, so the defaults reapplied afterwards
      /// start from an empty state; an unauthenticated user ends with a null registrant.
      /// </summary>
      private void Clear()
      {
         Id = null;
         Relation = null;
         Reference = null;
         Keywords = null;
         Subject = null;
         SourcePath = null;
         Path = null;
         Remarks = null;
         AuthorName = null;
         YearCode = null;
         Type = null;
         ValidFrom = null;
         ValidThru = null;

         DigiRecordDocumentId = null;

         RegistrantEmployee = null;
         RegisteredOn = null;

         Load();  // reload defaults
      }

      #endregion

      /// <summary>
      /// Reverses CreateAbsoluteDirectoryPath. A path that IsSubPathOf places under
      /// ConfigService.Current.DigitaalDossier is stored relative to that root without a leading
      /// separator. Null, empty or outside paths are returned unchanged.
      /// </summary>
      private static string CreateRelativeDirectoryPath(string path)
      {
         return !string.IsNullOrEmpty(path) && path.IsSubPathOf(ConfigService.Current.DigitaalDossier) ?
                path.RelativePathTo(ConfigService.Current.DigitaalDossier).RemoveLeadingDirectorySeparator() :
                path;
      }

      /// <summary>
      /// A path counts as absolute when it starts with a drive letter, a colon and a backslash, or
      /// with two backslashes. Those paths, and null or empty ones, are returned as given. Anything
      /// else is joined to the DigitaalDossier root, so "Clients\A" becomes the root followed by
      /// "Clients\A".
      /// </summary>
      private static string CreateAbsoluteDirectoryPath(string path)
      {
         var regex = new Regex(@"^[a-zA-Z]\:\\");
         if (!string.IsNullOrEmpty(path) && !regex.IsMatch(path))
         {
            var regexUNC = new Regex(@"^\\\\");
            if (!regexUNC.IsMatch(path))
            {
               return System.IO.Path.Combine(ConfigService.Current.DigitaalDossier, path);
            }
         }

         return path;
      }

      /// <summary>
      /// Coordinates all derived state. While IsUpdating is true it ignores every notification;
      /// this is how Validate, MatchAuthorName and the Id case raise events without side effects.
      /// Any other change except IsValidated marks the model as not validated.
      /// </summary>
      private void Document_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
      {
         if (eventArgs == null)
            throw new ArgumentNullException("eventArgs");

         if (IsUpdating)
            return;

         if (eventArgs.PropertyName != nameof(IsValidated))
         {
            IsValidated = false;
         }

         switch (eventArgs.PropertyName)
         {
            case nameof(Id):
               // IsUpdating keeps these two notifications from resetting IsValidated or
               // re-entering this switch.
               IsUpdating = true;
               OnPropertyChanged(nameof(IsNameEditable));
               OnPropertyChanged(nameof(IsRelationReadOnly));
               IsUpdating = false;
               break;
            case nameof(Relation):
               // A different relation invalidates the chosen contact person. The Relation setter
               // raises this only on a real change of ID.
               Person = default(Persoon);
               break;
            case nameof(SourcePath):
               {
                  // The assignments below re-enter this handler. The flag makes the
                  // SourceDirectoryPath, SourceName and SourceExtension case skip rebuilding
                  // SourcePath while those parts are still being assigned.
                  IsProcessingSourcePath = true;

                  if (SourcePath != null)
                  {
                     // Splits on the last separator. "C:\Docs\report.pdf" gives directory
                     // "C:\Docs" and file "report.pdf". "C:\Docs\" gives the directory and a null
                     // file. "\report.pdf" gives a null directory and "report.pdf". A string with
                     // no separator becomes the file name as a whole.
                     var lastIndexOfSeparator = SourcePath.LastIndexOf(System.IO.Path.DirectorySeparatorChar);
                     if (lastIndexOfSeparator > 0 && lastIndexOfSeparator + 1 < SourcePath.Length)
                     {
                        SourceDirectoryPath = SourcePath.Substring(0, lastIndexOfSeparator);
                        SourceFileName = SourcePath.Substring(lastIndexOfSeparator + 1);
                     }
                     else if (lastIndexOfSeparator > 0 && lastIndexOfSeparator + 1 == SourcePath.Length)
                     {
                        SourceDirectoryPath = SourcePath.Substring(0, lastIndexOfSeparator);
                        SourceFileName = null;
                     }
                     else if (lastIndexOfSeparator == 0 && SourcePath.Length > 0)
                     {
                        SourceDirectoryPath = null;
                        SourceFileName = SourcePath.Substring(1);
                     }
                     else if (lastIndexOfSeparator == -1)
                     {
                        SourceDirectoryPath = null;
                        SourceFileName = SourcePath;
                     }
                     else
                     {
                        SourceDirectoryPath = null;
                        SourceFileName = null;
                     }
                  }
                  else
                  {
                     SourceDirectoryPath = null;
                     SourceFileName = null;
                  }

                  IsProcessingSourcePath = false;

                  OnPropertyChanged(nameof(IsSourcePathReadOnly));
                  // IsNameEditable depends on SourcePath being non-null, so it is announced on
                  // every SourcePath change.
                  OnPropertyChanged(nameof(IsNameEditable));
               }
               break;
            case nameof(SourceFileName):
               {
                  // SourceName and SourceExtension assigned here are ignored by their own case
                  // because of this flag, so SourcePath is not rebuilt mid-split.
                  IsProcessingSourceFileName = true;

                  if (SourceFileName != null)
                  {
                     // Splits on the last dot and keeps the dot in the extension. "report.pdf"
                     // gives "report" and ".pdf". "report." gives "report" and null. ".config"
                     // gives a null name and ".config" as extension. "README" has no dot and
                     // becomes the whole name.
                     var lastIndexOfDot = SourceFileName.LastIndexOf('.');
                     if (lastIndexOfDot > 0 && lastIndexOfDot + 1 < SourceFileName.Length)
                     {
                        SourceName = SourceFileName.Substring(0, lastIndexOfDot);
                        SourceExtension = SourceFileName.Substring(lastIndexOfDot);
                     }
                     else if (lastIndexOfDot > 0 && lastIndexOfDot + 1 == SourceFileName.Length)
                     {
                        SourceName = SourceFileName.Substring(0, lastIndexOfDot);
                        SourceExtension = null;
                     }
                     else if (lastIndexOfDot == 0 && SourceFileName.Length > 0)
                     {
                        SourceName = null;
                        SourceExtension = SourceFileName;
                     }
                     else if (lastIndexOfDot == -1)
                     {
                        SourceName = SourceFileName;
                        SourceExtension = null;
                     }
                     else
                     {
                        SourceName = null;
                        SourceExtension = null;
                     }
                  }
                  else
                  {
                     SourceName = null;
                     SourceExtension = null;
                  }

                  // The target takes the current DirectoryPath with the source name and extension.
                  // DirectoryPath "D:\Archive" and "report.pdf" give "D:\Archive\report.pdf". A
                  // null DirectoryPath gives "\report.pdf", which the Path case splits into a null
                  // directory and file name "report.pdf".
                  Path = string.Format("{0}{1}{2}{3}", DirectoryPath, System.IO.Path.DirectorySeparatorChar, SourceName, SourceExtension);

                  IsProcessingSourceFileName = false;
               }
               break;
            case nameof(SourceName):
            case nameof(SourceDirectoryPath):
            case nameof(SourceExtension):
               {
                  // Skipped during either split. Otherwise editing one part rebuilds SourcePath:
                  // renaming SourceName to "summary" under "C:\Docs" with ".pdf" gives
                  // "C:\Docs\summary.pdf", which then flows back through the SourcePath case.
                  if (IsProcessingSourcePath || IsProcessingSourceFileName)
                     break;

                  SourcePath = string.Format("{0}{1}{2}{3}", SourceDirectoryPath, System.IO.Path.DirectorySeparatorChar, SourceName, SourceExtension);
               }
               break;
            case nameof(Path):
               {
                  // Same split as for SourcePath, into DirectoryPath and FileName. The flag keeps
                  // the DirectoryPath case from rebuilding Path while the split runs.
                  IsProcessingPath = true;

                  if (Path != null)
                  {
                     var lastIndexOfSeparator = Path.LastIndexOf(System.IO.Path.DirectorySeparatorChar);
                     if (lastIndexOfSeparator > 0 && lastIndexOfSeparator + 1 < Path.Length)
                     {
                        DirectoryPath = Path.Substring(0, lastIndexOfSeparator);
                        FileName = Path.Substring(lastIndexOfSeparator + 1);
                     }
                     else if (lastIndexOfSeparator > 0 && lastIndexOfSeparator + 1 == Path.Length)
                     {
                        DirectoryPath = Path.Substring(0, lastIndexOfSeparator);
                        FileName = null;
                     }
                     else if (lastIndexOfSeparator == 0 && Path.Length > 0)
                     {
                        DirectoryPath = null;
                        FileName = Path.Substring(1);
                     }
                     else if (lastIndexOfSeparator == -1)
                     {
                        DirectoryPath = null;
                        FileName = Path;
                     }
                     else
                     {
                        DirectoryPath = null;
                        FileName = null;
                     }
                  }
                  else
                  {
                     DirectoryPath = null;
                     FileName = null;
                  }

                  IsProcessingPath = false;

                  OnPropertyChanged(nameof(IsSourcePathReadOnly));
               }
               break;
            case nameof(FileName):
               {
                  // Name and Extension assigned here do not rebuild Path because of this flag.
                  IsProcessingFileName = true;

                  if (FileName != null)
                  {
                     var lastIndexOfDot = FileName.LastIndexOf('.');
                     if (lastIndexOfDot > 0 && lastIndexOfDot + 1 < FileName.Length)
                     {
                        Name = FileName.Substring(0, lastIndexOfDot);
                        Extension = FileName.Substring(lastIndexOfDot);
                     }
                     else if (lastIndexOfDot > 0 && lastIndexOfDot + 1 == FileName.Length)
                     {
                        Name = FileName.Substring(0, lastIndexOfDot);
                        Extension = null;
                     }
                     else if (lastIndexOfDot == 0 && FileName.Length > 0)
                     {
                        Name = null;
                        Extension = FileName;
                     }
                     else if (lastIndexOfDot == -1)
                     {
                        Name = FileName;
                        Extension = null;
                     }
                     else
                     {
                        Name = null;
                        Extension = null;
                     }
                  }
                  else
                  {
                     Name = null;
                     Extension = null;
                  }

                  // An empty Subject is filled from the name without extension, trimmed, so
                  // "Annual report.pdf" gives Subject "Annual report". A Subject that already has
                  // text is left alone.
                  if (string.IsNullOrEmpty(Subject) && !string.IsNullOrEmpty(Name))
                  {
                     Subject = Name?.Trim();
                  }

                  IsProcessingFileName = false;
               }
               break;
            case nameof(Name):
            case nameof(DirectoryPath):
            case nameof(Extension):
               {
                  // Skipped during a split. An edit of Name, DirectoryPath or Extension on its own
                  // rebuilds Path, which the Path case then splits back into the same parts.
                  if (IsProcessingPath || IsProcessingFileName)
                     break;

                  Path = string.Format("{0}{1}{2}{3}", DirectoryPath, System.IO.Path.DirectorySeparatorChar, Name, Extension);
               }
               break;
            case nameof(AuthorName):
               {
                  // An empty author is left as typed; only a non-empty one is compared with the
                  // logged-in user.
                  if (!string.IsNullOrEmpty(AuthorName))
                  {
                     MatchAuthorName();
                  }
               }
               break;
         }
      }

      /// <summary>
      /// When the typed author equals the logged-in user's Gebruikersnaam, ignoring case, it is
      /// replaced by the ToString text of the employee whose Inlognaam matches. The replacement
      /// runs under IsUpdating, so the handler ignores it, this method is not called again, and
      /// IsValidated stays as it was. Without credentials or a matching employee, AuthorName stays
      /// as typed.
      /// </summary>
      private void MatchAuthorName()
      {
         var credentials = ConfigService.Current.Credentials;
         if (credentials != null && AuthorName.Equals(credentials.Gebruikersnaam, StringComparison.OrdinalIgnoreCase))
         {
            var author = _dbContext.PersoneelsLeden.FirstOrDefault(u => AuthorName.Equals(u.Inlognaam, StringComparison.OrdinalIgnoreCase));
            if (author != null)
            {
               IsUpdating = true;
               AuthorName = author.ToString();
               IsUpdating = false;
            }
         }

      }

      #region IDisposable Support

      /// <summary>
      /// Tested by every CanX predicate, so commands stop reporting themselves executable once
      /// Dispose has run.
      /// </summary>
      bool _disposed = false;

      public void Dispose()
      {
         Dispose(true);
         GC.SuppressFinalize(this);
      }

      /// <summary>
      /// Runs its cleanup once; later calls return at the flag. With disposing true, the command
      /// references are dropped and the handler is detached, so property changes no longer trigger
      /// the derived updates. The context is left to its owner.
      /// </summary>
      protected virtual void Dispose(bool disposing)
      {
         if (_disposed)
            return;

         if (disposing)
         {
            DisposeCommands();

            PropertyChanged -= Document_PropertyChanged;
         }

         _disposed = true;
      }
      #endregion
   }
}
