using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity;
using System.Linq;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.ModelRegistratie;

namespace BRANODEX.File.Registration
{
    /// <summary>
    /// Represents a ViewModel for handing OutgoingMails.
    /// </summary>
    public class OutgoingMailViewModel : ValidatableViewModel, IDisposable
    {
        #region Private Fields

        private readonly Entities _dbContext;
        private DocumentViewModel _document;
        private IEnumerable<PersoneelsLid> _employees;

        private int? _id;
        private Relatie _relation;
        private PersoneelsLid _senderEmployee;
        private Relatie _recipientRelation;
        private Persoon _recipientPerson;
        private string _recipientPersonName;
        private bool _recipientPersonEditable;
        private MailFlow _flow;
        private string _description;
        private string _reference;
        private string _referenceDescription;
        private bool _handled;
        private DateTime? _sentOn = DateTime.Now;
        private PersoneelsLid _registrantEmployee;
        private int _provisionalId;
        private bool _disposed;

        #endregion Private Fields

        #region Public Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="OutgoingMailViewModel"/> class.
        /// </summary>
        /// <param name="dbContext">A <see cref="Entities"/> instance for accessing the data source.</param>
        /// <param name="documentViewModel">A <see cref="DocumentViewModel"/> which contains the documents.</param>
        public OutgoingMailViewModel(Entities dbContext, DocumentViewModel documentViewModel)
        {
            // The handler is attached before any property is set, so later changes in the
            // constructor already go through it.
            PropertyChanged += OutgoingMail_PropertyChanged;

            // Copy arguments.
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            Document = documentViewModel ?? throw new ArgumentNullException(nameof(documentViewModel));
            // These subscriptions keep this instance reachable from the document view model until
            // Dispose removes them.
            Document.PropertyChanged += Document_PropertyChanged;
            Document.Loaded += Document_Loaded;

            // Initialize comboboxes
            Employees = GetActiveEmployees();

            // Get default user values.
            RegistrantEmployee = ConfigService.Current.UserSettings.IsAuthenticated() ? GetEmployeeById(ConfigService.Current.Credentials.PersoonId) : null;

            // Commands are created last, after the state their CanExecute checks depend on.
            InitializeCommands();
        }

        #endregion Public Constructors

        #region Private Methods

        private void InitializeCommands()
        {
            // Define commands to allow searching for related persons and bussinesses.
            SelectRecipientRelationCommand = new RelayCommand(execute => SelectRecipientRelation(), canExecute => CanSelectRecipientRelation());
            ClearRecipientRelationCommand = new RelayCommand(execute => ClearRecipientRelation(), canExecute => CanClearRecipientRelation());
            SelectRecipientPersonCommand = new RelayCommand(execute => SelectRecipientPerson(), canExecute => CanSelectRecipientPerson());
            ClearRecipientPersonCommand = new RelayCommand(execute => ClearRecipientPerson(), canExecute => CanClearRecipientPerson());
            // Load/Delete/Save/Clear
            LoadCommand = new RelayCommand(outgoingMailId => Load(Convert.ToInt32(outgoingMailId)),
                outgoingMailId => CanLoad(Convert.ToInt32(outgoingMailId)));
            // A null document ID likewise becomes 0 and is rejected by CanLoadByDocumentId.
            LoadByDocumentIdCommand = new RelayCommand(documentId => LoadByDocumentId(Convert.ToInt32(documentId)),
                documentId => CanLoadByDocumentId(Convert.ToInt32(documentId)));
            SaveCommand = new RelayCommand(execute => Save(), canExecute => CanSave());
            DeleteCommand = new RelayCommand(execute => Delete(), canExecute => CanDelete());
            ClearCommand = new RelayCommand(execute => Clear(), canExecute => CanClear());
        }

        private void DisposeCommands()
        {
            // Dropping the commands releases the delegates that capture this instance.
            SelectRecipientRelationCommand = null;
            ClearRecipientRelationCommand = null;
            SelectRecipientPersonCommand = null;
            ClearRecipientPersonCommand = null;
            LoadCommand = null;
            LoadByDocumentIdCommand = null;
            SaveCommand = null;
            DeleteCommand = null;
            ClearCommand = null;
        }

        #endregion Private Methods

        #region Public and Protected Properties

        /// <summary>
        /// Gets the document view model.
        /// </summary>
        protected DocumentViewModel Document
        {
            get => _document;
            private set => SetProperty(ref _document, value);
        }

        /// <summary>
        /// Gets all <see cref="Employees"/>.
        /// </summary>
        public IEnumerable<PersoneelsLid> Employees
        {
            get => _employees;
            private set => SetProperty(ref _employees, value);
        }

        /// <summary>
        /// Gets the archive ID.
        /// </summary>
        public int? Id
        {
            get => _id;
            protected set => SetProperty(ref _id, value);
        }

        /// <summary>
        /// Gets the display ID.
        /// </summary>
        public string DisplayId
        {
            get
            {
                if (Id == null)
                {
                    return $"{GetProvisionalId()} ({LocalizationSource.Instance["SentMessage_Provisional_Text"]})";
                }

                return Id.Value.ToString();
            }
        }

        /// <summary>
        /// Gets or sets the <see cref="Relatie"/> related to the current instance.
        /// </summary>
        [LocalizedDisplayName("SentMessage_Relation_DisplayName")]
        [LocalizedRequired]
        public Relatie Relation
        {
            get => _relation;
            set
            {
                // Values are compared by ID, so assigning another instance of the same row raises
                // no notifications. Both Relation and RelationId are announced so bindings to
                // either refresh.
                if (value?.ID == _relation?.ID) { return; }

                OnPropertyChanging(nameof(Relation));
                OnPropertyChanging(nameof(RelationId));

                _relation = value;

                OnPropertyChanged(nameof(Relation));
                OnPropertyChanged(nameof(RelationId));
            }
        }

        /// <summary>
        /// Gets the related <see cref="Relatie"/> identifier related to the current instance.
        /// </summary>
        public int? RelationId
        {
            get => Relation?.ID;
            set
            {
                // An ID with no matching row sets Relation to null.
                if (value == Relation?.ID) { return; }

                Relation = value != null ? GetRelationById(value.Value) : null;
            }
        }

        /// <summary>
        /// Gets or sets the <see cref="PersoneelsLid"/> related to the current instance.
        /// </summary>
        [LocalizedDisplayName("SentMessage_SenderEmployee_DisplayName")]
        [LocalizedRequired]
        public PersoneelsLid SenderEmployee
        {
            get => _senderEmployee;
            set
            {
                if (value?.ID == _senderEmployee?.ID) { return; }

                OnPropertyChanging(nameof(SenderEmployee));
                OnPropertyChanging(nameof(SenderEmployeeId));

                _senderEmployee = value;

                OnPropertyChanged(nameof(SenderEmployee));
                OnPropertyChanged(nameof(SenderEmployeeId));
            }
        }

        /// <summary>
        /// Gets the related <see cref="PersoneelsLid"/> identifier related to the current instance.
        /// </summary>
        public int? SenderEmployeeId
        {
            get => SenderEmployee?.ID;
            set
            {
                if (value == SenderEmployee?.ID) { return; }

                SenderEmployee = value != null ? GetEmployeeById(value.Value) : null;
            }
        }

        /// <summary>
        /// Gets or sets the related <see cref="Relatie"/> identifier related to the current instance.
        /// </summary>
        [LocalizedDisplayName("SentMessage_RecipientRelation_DisplayName")]
        [LocalizedRequired]
        public Relatie RecipientRelation
        {
            get => _recipientRelation;
            set
            {
                if (value?.ID == _recipientRelation?.ID) { return; }

                OnPropertyChanging(nameof(RecipientRelation));
                OnPropertyChanging(nameof(RecipientRelationId));

                _recipientRelation = value;

                OnPropertyChanged(nameof(RecipientRelation));
                OnPropertyChanged(nameof(RecipientRelationId));
            }
        }

        /// <summary>
        /// Gets the related <see cref="Relatie"/> identifier related to the current instance.
        /// </summary>
        public int? RecipientRelationId
        {
            get => RecipientRelation?.ID;
            set
            {
                if (value == RecipientRelation?.ID) { return; }

                RecipientRelation = value != null ? GetRelationById(value.Value) : null;
            }
        }

        /// <summary>
        /// Gets or sets the related <see cref="Persoon"/> person for the current instance.
        /// </summary>
        public Persoon RecipientPerson
        {
            get => _recipientPerson;
            set
            {
                if (value?.ID == _recipientPerson?.ID) { return; }

                OnPropertyChanging(nameof(RecipientPerson));
                OnPropertyChanging(nameof(RecipientPersonId));
                OnPropertyChanging(nameof(RecipientPersonName));

                _recipientPerson = value;

                OnPropertyChanged(nameof(RecipientPerson));
                OnPropertyChanged(nameof(RecipientPersonId));
                OnPropertyChanged(nameof(RecipientPersonName));
            }
        }

        /// <summary>
        /// Gets the related <see cref="Persoon"/> person identifier for the current instance.
        /// </summary>
        public int? RecipientPersonId
        {
            get => RecipientPerson?.ID;
            set
            {
                if (value == RecipientPerson?.ID) { return; }

                // A person can only be set through a recipient relation. With no relation, or when
                // the person is not a contact of that relation, the result is null.
                RecipientPerson = RecipientRelation != null && value != null ? GetPersonById(RecipientRelation.ID, value.Value) : null;
            }
        }

        /// <summary>
        /// Gets the related <see cref="Persoon"/> person name for the current instance.
        /// </summary>
        public string RecipientPersonName
        {
            // A selected person always wins over the typed name, so the typed name is shown only
            // when RecipientPerson is null.
            get => RecipientPerson != null ? RecipientPerson.ToString() : _recipientPersonName;
            set => SetProperty(ref _recipientPersonName, value);
        }

        /// <summary>
        /// Gets the related <see cref="Persoon"/> person name editable state for the current instance.
        /// </summary>
        public bool IsRecipientPersonEditable
        {
            // This is true whenever the view is not read-only, whatever value was set.
            get => _recipientPersonEditable || !IsReadOnly;
            set => SetProperty(ref _recipientPersonEditable, value);
        }

        /// <summary>
        /// Gets or Sets the <see cref="MailFlow"/>.
        /// </summary>
        [LocalizedDisplayName("SentMessage_Flow_DisplayName")]
        [LocalizedRequired(MissingValue = MailFlow.NotSet)]
        public MailFlow Flow
        {
            get => _flow;
            set => SetProperty(ref _flow, value);
        }

        /// <summary>
        /// Gets or Sets the description.
        /// </summary>
        public string Description
        {
            get => _description;
            set => SetProperty(ref _description, value);
        }

        /// <summary>
        /// Gets or Sets the reference.
        /// </summary>
        public string Reference
        {
            get => _reference;
            set => SetProperty(ref _reference, value);
        }

        /// <summary>
        /// Gets or Sets the reference description.
        /// </summary>
        public string ReferenceDescription
        {
            get => _referenceDescription;
            set => SetProperty(ref _referenceDescription, value);
        }

        /// <summary>
        /// Gets or Sets the handled state.
        /// </summary>
        public bool IsHandled
        {
            get => _handled;
            set => SetProperty(ref _handled, value);
        }

        /// <summary>
        /// Gets or Sets the sent on date.
        /// </summary>
        [LocalizedDisplayName("SentMessage_Flow_DisplayName")]
        [LocalizedRequired]
        public DateTime? SentOn
        {
            get => _sentOn;
            set => SetProperty(ref _sentOn, value);
        }

        /// <summary>
        /// Gets or sets the <see cref="PersoneelsLid"/> related to the current instance.
        /// </summary>
        public PersoneelsLid RegistrantEmployee
        {
            get => _registrantEmployee;
            set
            {
                if (value?.ID == _registrantEmployee?.ID) { return; }

                OnPropertyChanging(nameof(RegistrantEmployee));
                OnPropertyChanging(nameof(RegistrantEmployeeId));

                _registrantEmployee = value;

                OnPropertyChanged(nameof(RegistrantEmployee));
                OnPropertyChanged(nameof(RegistrantEmployeeId));
            }
        }

        /// <summary>
        /// Gets the related <see cref="PersoneelsLid"/> identifier related to the current instance.
        /// </summary>
        public int? RegistrantEmployeeId
        {
            get => RegistrantEmployee?.ID;
            set
            {
                if (value == RegistrantEmployee?.ID) { return; }

                RegistrantEmployee = value != null ? GetEmployeeById(value.Value) : null;
            }
        }

        /// <summary>
        /// Gets a value indicating whether the current instance holds changes.
        /// </summary>
        public bool HasChanges
        {
            get
            {
                // A new entry never has changes, so CanSave only applies this check to saved
                // entries. Each call queries the database again.
                if (Id == null) { return false; }

                var outgoingMail = _dbContext.UitgaandPoststuks
                    .Include(m => m.Personeelslid_IngeboektDoor)
                    .Single(m => m.ID == Id.Value);

                // Only these fields count as changes. Each Flow line parses as (Flow == X) !=
                // flag, because == and != share precedence and group left to right, so it is true
                // whenever the selected flow and the stored flag disagree.
                if (Relation?.ID != outgoingMail.Tbv ||
                    SentOn != outgoingMail.Datum ||
                    IsHandled != outgoingMail.Check ||
                    Flow == MailFlow.Email != outgoingMail.E_mail ||
                    Flow == MailFlow.PostalMail != outgoingMail.Brief ||
                    Flow == MailFlow.Fax != outgoingMail.Fax ||
                    Flow == MailFlow.File != outgoingMail.Bestand ||
                    SenderEmployee?.ID != outgoingMail.Van ||
                    Description != outgoingMail.Omschrijving ||
                    RecipientRelation?.ID != outgoingMail.Aan ||
                    RecipientPersonName != outgoingMail.Tav ||
                    Reference != outgoingMail.Referentie ||
                    ReferenceDescription != outgoingMail.RefOmschrijving ||
                    RegistrantEmployee?.ID != outgoingMail.Personeelslid_IngeboektDoor?.ID)
                {
                    return true;
                }

                return false;
            }
        }

        /// <summary>
        /// Gets a <see cref="string"/> with validation error information for the specified property.
        /// </summary>
        /// <returns>
        /// A <see cref="string"/> with validation error information for the specified property, or null if no error is present.
        /// </returns>
        /// <param name="propertyName">The name of the property for which to get validation error information.</param>
        /// <exception cref="ArgumentNullException"><paramref name="propertyName"/> is null.</exception>
        /// <exception cref="ArgumentException"><paramref name="propertyName"/> is <see cref="string.Empty"/>.</exception>
        public override string this[string propertyName]
        {
            get
            {
                // A disabled or read-only view, or a name that is not a public property of this
                // type, reports no error. This keeps error labels empty when nothing can be
                // edited.
                if (!IsEnabled || IsReadOnly || GetType().GetProperty(propertyName) is null)
                {
                    return string.Empty;
                }

                var objectPropertyyInfo = GetType().GetProperty(propertyName);
                var validationContext = new ValidationContext(this)
                {
                    MemberName = propertyName
                };

                // A localized display name is used before a plain DisplayName, so messages name
                // the field in the user's language.
                if (objectPropertyyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).Any())
                {
                    validationContext.DisplayName = (objectPropertyyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).FirstOrDefault() as LocalizedDisplayNameAttribute)?.DisplayName;
                }
                else if (objectPropertyyInfo.GetCustomAttributes(typeof(DisplayNameAttribute), true).Any())
                {
                    validationContext.DisplayName = (objectPropertyyInfo.GetCustomAttributes(typeof(DisplayNameAttribute), true).FirstOrDefault() as DisplayNameAttribute)?.DisplayName;
                }

                ICollection<ValidationResult> validationResults = new List<ValidationResult>();

                if (Validator.TryValidateProperty(objectPropertyyInfo.GetValue(this), validationContext, validationResults))
                {
                    return string.Empty;
                }

                // Only the first error is returned, even when a property fails several rules.
                return validationResults.First()?.ErrorMessage;
            }
        }

        /// <summary>
        /// Validates the current instance.
        /// </summary>
        /// <returns>true if the ViewModel is valid; otherwise false.</returns>
        protected override bool Validate()
        {
            // Every property is checked with no early exit, so one invalid field does not hide
            // errors on the others.
            bool isValid = this.IsPropertyValid(nameof(Relation));
            if (!this.IsPropertyValid(nameof(SenderEmployee))) { isValid = false; }
            if (!this.IsPropertyValid(nameof(RecipientRelation))) { isValid = false; }
            if (!this.IsPropertyValid(nameof(Flow))) { isValid = false; }
            if (!this.IsPropertyValid(nameof(SentOn))) { isValid = false; }

            // IsUpdating is set while the notifications below are raised so bindings re-read the
            // indexer and show the errors, while OutgoingMail_PropertyChanged ignores them.
            // Without it the handler would reset IsValidated to false right before it is set to
            // true.
            IsUpdating = true;
            OnPropertyChanged(nameof(Relation));
            OnPropertyChanged(nameof(SenderEmployee));
            OnPropertyChanged(nameof(RecipientRelation));
            OnPropertyChanged(nameof(Flow));
            OnPropertyChanged(nameof(SentOn));
            IsUpdating = false;
            IsValidated = true;

            return isValid; // Return whether the ViewModel is valid. If not all DataErrorInfo items shall be shown using e.g. a Label.
        }

        #endregion Public and Protected Properties

        #region ICommand Members

        #region SelectRecipientRelationCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for searching and selecting a new recipient related relation.
        /// </summary>
        public ICommand SelectRecipientRelationCommand { get; private set; }

        private bool CanSelectRecipientRelation()
        {
            return !_disposed && IsEnabled && !IsReadOnly;
        }

        private void SelectRecipientRelation()
        {
            var searchForm = new CompositeControls.ZoekRelatie();
            if (searchForm.ShowDialog().GetValueOrDefault() && (searchForm.CurrentRelatie != null))
            {
                // The chosen relation and contact person are read again through _dbContext by ID,
                // so the stored entities come from this context. The contact person is kept only
                // when it is a contact of that relation.
                RecipientRelation = searchForm.CurrentRelatie != null ? GetRelationById(searchForm.CurrentRelatie.ID) : null;
                RecipientPerson = RecipientRelation != null && searchForm.CurrentContactpersoon != null ? GetPersonById(RecipientRelation.ID, searchForm.CurrentContactpersoon.ID) : null;
            }
        }

        #endregion SelectRecipientRelationCommand

        #region ClearRecipientRelationCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for clearing the <see cref="RecipientRelation"/>.
        /// </summary>
        public ICommand ClearRecipientRelationCommand { get; private set; }

        private bool CanClearRecipientRelation()
        {
            return !_disposed && IsEnabled && !IsReadOnly && RecipientRelation != null;
        }

        private void ClearRecipientRelation()
        {
            RecipientRelation = null;
            RecipientPerson = null;
            // The typed name is cleared too, because with no person selected it would still be
            // shown.
            RecipientPersonName = null;
        }

        #endregion ClearRecipientRelationCommand

        #region SelectRecipientPersonCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for searching and selecting a new recipient related contact person.
        /// </summary>
        public ICommand SelectRecipientPersonCommand { get; private set; }

        private bool CanSelectRecipientPerson()
        {
            return !_disposed && IsEnabled && !IsReadOnly && RecipientRelation != null;
        }

        private void SelectRecipientPerson()
        {
            var searchForm = new CompositeControls.SelectContactPersoon(RecipientRelation.ID);
            if (searchForm.ShowDialog().GetValueOrDefault())
            {
                // Set the selected person as recipient.
                RecipientPerson = searchForm.Persoon != null ? GetPersonById(RecipientRelation.ID, searchForm.Persoon.ID) : null;
            }
        }

        #endregion SelectRecipientPersonCommand

        #region ClearRecipientPersonCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for clearing the <see cref="RecipientPerson"/>.
        /// </summary>
        public ICommand ClearRecipientPersonCommand { get; private set; }

        private bool CanClearRecipientPerson()
        {
            // A typed name alone is enough to allow clearing.
            return !_disposed && IsEnabled && !IsReadOnly && (RecipientPerson != null || RecipientPersonName != null);
        }

        private void ClearRecipientPerson()
        {
            RecipientPerson = null;
            RecipientPersonName = null;
        }

        #endregion ClearRecipientPersonCommand

        #region LoadCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for loading a <see cref="OutgoingMail"/> instance identified by the id.
        /// </summary>
        public ICommand LoadCommand { get; private set; }

        private bool CanLoad(int outgoingMailId)
        {
            if (_disposed) { return false; }

            // IDs of zero or less are rejected without a database query.
            return outgoingMailId <= 0 ? false : _dbContext.UitgaandPoststuks.Any(outgoingMail => outgoingMail.ID == outgoingMailId);
        }

        private void Load(int id)
        {
            // Clearing first means fields from a previous entry never linger. A missing ID makes
            // Single throw; CanLoad checks for the row first.
            Clear();

            // Select sent-message.
            var sentMessage = _dbContext.UitgaandPoststuks
                .Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_aan) // ...en aan
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_IngeboektDoor) // Personeelslid_IngeboektDoor...
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_Van) // ...van
                .Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_tbv) // ...tbv
                .Single(uitgaandPoststuk => uitgaandPoststuk.ID == id); // ...where ID == id

            // Fill properties.
            Id = sentMessage.ID;
            SentOn = sentMessage.Datum;
            RecipientRelation = sentMessage.Relatie_aan;
            Relation = sentMessage.Relatie_tbv;
            RecipientPersonName = sentMessage.Tav;
            Description = sentMessage.Omschrijving;
            IsHandled = sentMessage.Check;
            Reference = sentMessage.Referentie;
            ReferenceDescription = sentMessage.RefOmschrijving;
            RegistrantEmployee = sentMessage.Personeelslid_IngeboektDoor;
            SenderEmployee = sentMessage.Personeelslid_Van;
            // The flags are read in this order and the first set one wins. If none is set, Flow
            // stays NotSet from Clear. Unlike LoadByDocumentId, this path raises no Loading or
            // Loaded events and leaves IsEnabled unchanged.
            if (sentMessage.Brief) { Flow = MailFlow.PostalMail; }
            else if (sentMessage.Fax) { Flow = MailFlow.Fax; }
            else if (sentMessage.E_mail) { Flow = MailFlow.Email; }
            else if (sentMessage.Bestand) { Flow = MailFlow.File; }
        }

        #endregion LoadCommand

        #region LoadByDocumentIdCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for loading a <see cref="OutgoingMail"/> instance identified by the linked document id.
        /// </summary>
        public ICommand LoadByDocumentIdCommand { get; private set; }

        private bool CanLoadByDocumentId(int documentId)
        {
            if (_disposed) { return false; }

            // This also guards Document_Loaded, so a document without a linked mail leaves the
            // form as it is.
            return documentId <= 0 ? false : _dbContext.UitgaandPoststuks.Any(outgoingMail => outgoingMail.GekoppeldeDocID == documentId);
        }

        private void LoadByDocumentId(int documentId)
        {
            // Loading is raised after Clear, so handlers see an empty entry.
            Clear();
            OnLoading();

            // Select sent-message.
            var sentMessage = _dbContext.UitgaandPoststuks
                .Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_aan) // ...en aan
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_IngeboektDoor) // Personeelslid_IngeboektDoor...
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_Van) // ...van
                .Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_tbv) // ...tbv
                .Single(uitgaandPoststuk => uitgaandPoststuk.GekoppeldeDocID == documentId); // ...where GekoppeldeDocID == documentId

            // Enable outgoing mail.
            IsEnabled = true;

            // Fill properties.
            Id = sentMessage.ID;
            SentOn = sentMessage.Datum;
            RecipientRelation = sentMessage.Relatie_aan;
            Relation = sentMessage.Relatie_tbv;
            RecipientPersonName = sentMessage.Tav;
            Description = sentMessage.Omschrijving;
            IsHandled = sentMessage.Check;
            Reference = sentMessage.Referentie;
            ReferenceDescription = sentMessage.RefOmschrijving;
            RegistrantEmployee = sentMessage.Personeelslid_IngeboektDoor;
            SenderEmployee = sentMessage.Personeelslid_Van;
            // The flow mapping uses the same order as in Load, so both paths read the same flags
            // the same way.
            if (sentMessage.Brief) { Flow = MailFlow.PostalMail; }
            else if (sentMessage.Fax) { Flow = MailFlow.Fax; }
            else if (sentMessage.E_mail) { Flow = MailFlow.Email; }
            else if (sentMessage.Bestand) { Flow = MailFlow.File; }

            // Loaded is raised only after every property is filled.
            OnLoaded();
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Loading"/>.
        /// </summary>
        public event EventHandler Loading;


        /// <summary>
        /// The method to raise the <see cref="Loading"/> event.
        /// </summary>
        protected virtual void OnLoading()
        {
            Loading?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Loaded"/>.
        /// </summary>
        public event EventHandler Loaded;

        /// <summary>
        /// The method to raise the <see cref="Loaded"/> event.
        /// </summary>
        protected virtual void OnLoaded()
        {
            Loaded?.Invoke(this, EventArgs.Empty);
        }

        #endregion LoadByDocumentIdCommand

        #region SaveCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for saving the current instance.
        /// </summary>
        public ICommand SaveCommand { get; private set; }

        private bool CanSave()
        {
            // A saved entry can only be saved again when it differs from the database row.
            if (_disposed || !IsEnabled || IsReadOnly) { return false; }
            if (!IsValid) { return false; }
            if (Id != null && !HasChanges) { return false; }
            return true;
        }

        private void Save()
        {
            OnSaving();

            // Id decides whether a row is inserted or updated.
            if (Id is null) { Create(); } else { Update(); }

            OnSaved();
        }

        private void Create()
        {
            var outgoingMail = new UitgaandPoststuk
            {
                Datum = SentOn,
                Relatie_aan = RecipientRelation,
                Relatie_tbv = Relation,
                Tav = RecipientPersonName,
                Omschrijving = Description,
                Check = IsHandled,
                Referentie = Reference,
                RefOmschrijving = ReferenceDescription,
                Personeelslid_IngeboektDoor = RegistrantEmployee,
                Personeelslid_Van = SenderEmployee,
                Document = Document != null ? _dbContext.Documenten.SingleOrDefault(document => document.ID == Document.Id) : null,
                // Method of conveying
                Brief = Flow == MailFlow.PostalMail,
                Fax = Flow == MailFlow.Fax,
                E_mail = Flow == MailFlow.Email,
                Bestand = Flow == MailFlow.File
            };

            // Each Flow comparison sets exactly one flag when Flow is set, and none when it is
            // NotSet.
            _dbContext.UitgaandPoststuks.Add(outgoingMail);
            _dbContext.Save();

            // The generated ID is copied back, so later saves update this row and DisplayId stops
            // showing the provisional number.
            Id = outgoingMail.ID;
        }

        private void Update()
        {
            var outgoingMail = _dbContext.UitgaandPoststuks.Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_aan) // Relatie_aan...
                .Include(uitgaandPoststuk => uitgaandPoststuk.Relatie_tbv) // ...en tbv
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_IngeboektDoor) // Personeelslid_IngeboektDoor...
                .Include(uitgaandPoststuk => uitgaandPoststuk.Personeelslid_Van) // ...van
                .Include(uitgaandPoststuk => uitgaandPoststuk.Document) // ...of
                .Single(uitgaandPoststuk => uitgaandPoststuk.ID == Id); // ...where ID == id

            outgoingMail.Datum = SentOn;
            // Links are only reassigned when the ID differs, so a link that points to the same row
            // is left untouched.
            if (outgoingMail.Relatie_aan?.ID != RecipientRelation?.ID) { outgoingMail.Relatie_aan = RecipientRelation; }
            if (outgoingMail.Relatie_tbv?.ID != Relation?.ID) { outgoingMail.Relatie_tbv = Relation; }
            outgoingMail.Tav = RecipientPersonName;
            outgoingMail.Omschrijving = Description;
            outgoingMail.Check = IsHandled;
            outgoingMail.Referentie = Reference;
            outgoingMail.RefOmschrijving = ReferenceDescription;
            if (outgoingMail.Personeelslid_IngeboektDoor?.ID != RegistrantEmployee?.ID) { outgoingMail.Personeelslid_IngeboektDoor = RegistrantEmployee; }
            if (outgoingMail.Personeelslid_Van?.ID != SenderEmployee?.ID) { outgoingMail.Personeelslid_Van = SenderEmployee; }
            // A document without an ID removes the link.
            if (outgoingMail.Document?.ID != Document.Id) { outgoingMail.Document = Document.Id != null ? GetDocumentById(Document.Id.Value) : null; }
            outgoingMail.Brief = Flow == MailFlow.PostalMail;
            outgoingMail.Fax = Flow == MailFlow.Fax;
            outgoingMail.E_mail = Flow == MailFlow.Email;
            outgoingMail.Bestand = Flow == MailFlow.File;

            _dbContext.SaveChanges();
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Saving"/>.
        /// </summary>
        public event EventHandler Saving;

        /// <summary>
        /// The method to raise the <see cref="Saving"/> event.
        /// </summary>
        protected virtual void OnSaving()
        {
            Saving?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Saved"/>.
        /// </summary>
        public event EventHandler Saved;

        /// <summary>
        /// The method to raise the <see cref="Saved"/> event.
        /// </summary>
        protected virtual void OnSaved()
        {
            Saved?.Invoke(this, EventArgs.Empty);
        }

        #endregion SaveCommand

        #region ClearCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for clearing the input.
        /// </summary>
        public ICommand ClearCommand { get; private set; }

        private bool CanClear()
        {
            return !_disposed && IsEnabled && !IsReadOnly;
        }

        private void Clear()
        {
            Id = null;
            Relation = null;
            SenderEmployee = null;
            RecipientRelation = null;
            RecipientPerson = null;
            RecipientPersonName = null;
            Flow = MailFlow.NotSet;
            Description = null;
            Reference = null;
            ReferenceDescription = null;
            IsHandled = false;
            // The date defaults to now, both here and in the field initializer.
            SentOn = DateTime.Now;
            // Get default user values.
            RegistrantEmployee = ConfigService.Current.UserSettings.IsAuthenticated() ? GetEmployeeById(ConfigService.Current.Credentials.PersoonId) : null;
        }

        #endregion ClearCommand

        #region DeleteCommand

        /// <summary>
        /// Gets a <see cref="RelayCommand"/> for deleting the <see cref="OutgoingMail"/>.
        /// </summary>
        public ICommand DeleteCommand { get; private set; }

        private bool CanDelete()
        {
            return IsEnabled && !IsReadOnly && Id != null;
        }

        private void Delete()
        {
            OnDeleting();

            // Deleting is raised before the row is removed. Single throws if another user already
            // deleted the row.
            var outgoingMail = _dbContext.UitgaandPoststuks.Single(m => m.ID == Id);
            _dbContext.UitgaandPoststuks.Remove(outgoingMail);
            _dbContext.Save();

            // After deletion the view model returns to a blank new entry with today's date and the
            // current user as registrant.
            Clear();

            OnDeleted();
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Deleting"/>.
        /// </summary>
        public event EventHandler Deleting;

        /// <summary>
        /// The method to raise the <see cref="Deleting"/> event.
        /// </summary>
        protected virtual void OnDeleting()
        {
            Deleting?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// The event which occurs when the <see cref="OutgoingMail"/> is <see cref="Deleted"/>.
        /// </summary>
        public event EventHandler Deleted;

        /// <summary>
        /// The method to raise the <see cref="Deleted"/> event.
        /// </summary>
        protected virtual void OnDeleted()
        {
            Deleted?.Invoke(this, EventArgs.Empty);
        }

        #endregion DeleteCommand

        #endregion ICommand Members

        #region Private Methods

        private int GetProvisionalId()
        {
            // Zero means "not yet computed". The value is the highest stored ID plus one and is
            // cached after the first call; for example, a highest ID of 41 gives 42, and an empty
            // table gives 1.
            if (_provisionalId == 0)
            {
                _provisionalId = (_dbContext.UitgaandPoststuks
                    .OrderByDescending(sentMessage => sentMessage.ID)
                    .FirstOrDefault()?.ID ?? 0) + 1;
            }

            return _provisionalId;
        }

        private Relatie GetRelationById(int relationId)
        {
            return _dbContext.Relaties.SingleOrDefault(relation => relation.ID == relationId);
        }

        private PersoneelsLid GetEmployeeById(int employeeId)
        {
            return _dbContext.PersoneelsLeden.SingleOrDefault(employee => employee.ID == employeeId);
        }

        private Persoon GetPersonById(int relationId, int personId)
        {
            // The person must be a contact of the given relation. Otherwise the result is null,
            // even if the ID exists.
            return _dbContext.Personen.SingleOrDefault(person => person.RelatieContactpersonen.Any(contactPerson => contactPerson.RelatieID == relationId) && person.ID == personId);
        }

        private Document GetDocumentById(int documentId)
        {
            return _dbContext.Documenten.SingleOrDefault(document => document.ID == documentId);
        }

        private IEnumerable<PersoneelsLid> GetActiveEmployees()
        {
            return _dbContext.PersoneelsLeden
                .Where(employee => employee.DatumUitDienst == null || employee.DatumUitDienst > DateTime.Now)
                .OrderBy(employee => employee.NaamPersoneel)
                .ToArray();
        }

        #endregion Private Methods

        #region Event Handlers

        private void OutgoingMail_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (eventArgs == null) { throw new ArgumentNullException(nameof(eventArgs)); }
            // Notifications raised by Validate are skipped here. Any other property change marks
            // the view model as not validated.
            if (IsUpdating) { return; }

            IsValidated = false;

            switch (eventArgs.PropertyName)
            {
                // Enabling or disabling changes what the indexer reports, so validation runs
                // again.
                case nameof(IsEnabled):
                    Validate();
                    break;

                // DisplayId is computed from Id and raises no change itself, so it is refreshed
                // here.
                case nameof(Id):
                    OnPropertyChanged(nameof(DisplayId));
                    break;
            }
        }

        private void Document_Loaded(object sender, EventArgs eventArgs)
        {
            // Nothing is loaded for a document that has no ID yet.
            if (Document?.Id is null) { return; }

            if (CanLoadByDocumentId(Document.Id.Value))
            {
                LoadByDocumentId(Document.Id.Value);
            }
        }

        private void Document_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Changes made while the document is loading or updating itself are ignored.
            if (Document.IsUpdating) { return; }
            if (eventArgs == null) { throw new ArgumentNullException(nameof(eventArgs)); }

            switch (eventArgs.PropertyName)
            {
                case nameof(Document.Relation):
                    // Saved entries are not overwritten by changes to the document.
                    if (Id != null) { break; }
                    // The recipient follows the document only while it still matches the client,
                    // including when both are null. A recipient chosen separately is kept.
                    if (RecipientRelationId == RelationId)
                    {
                        RecipientRelation = Document.Relation;
                        RecipientPerson = Document.Person;
                    }
                    // The client is always taken from the document for an unsaved entry. This runs
                    // after the comparison above, so the comparison still sees the old client.
                    Relation = Document.Relation;
                    break;

                case nameof(Document.Remarks):
                    Description = Document.Remarks;
                    break;
            }
        }

        #endregion Event Handlers

        #region IDisposable Members

        /// <summary>
        /// Please us this method to free memory, because automatic garbage collecting sometimes fails.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// This method is used internally to free memory, when disposing a <see cref="OutgoingMailViewModel"/> instance.
        /// </summary>
        /// <param name="disposing">
        /// Disposes managed resources when true; disposes no resources when false.
        /// It can be set to false, when the memory is already cleaned.
        /// </param>
        protected virtual void Dispose(bool disposing)
        {
            // Repeated calls do nothing.
            if (_disposed) { return; }

            if (disposing)
            {
                // Dispose managed resources.
                DisposeCommands();

                // Unsubscribing lets the document view model release this instance.
                if (Document != null)
                {
                    Document.Loaded -= Document_Loaded;
                    Document.PropertyChanged -= Document_PropertyChanged;
                }
                PropertyChanged -= OutgoingMail_PropertyChanged;
            }
            // From here on the command checks that read _disposed return false.
            _disposed = true;
        }

        #endregion IDisposable Members
    }
}
