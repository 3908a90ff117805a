using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Configuration;
using BRANODEX.ModelRegistratie;

namespace BRANODEX.File.Registration
{
	/// <summary>
	/// Represents the incoming mail view model.
	/// </summary>
	public class IncomingMailViewModel : ValidatableViewModel, IDisposable
	{
		#region Declarations

		private readonly Entities _dbContext;
		private DocumentViewModel _document;
		private IEnumerable<NotitieSoort> _notificationTypes;
		private IEnumerable<PersoneelsLid> _employees;
		private int? _id;
		private DateTime? _receivedOn = DateTime.Now;
		private bool _handled;
		private int _provisionalId;
		private MailFlow _flow;
		private Relatie _senderRelation;
		private Persoon _senderPerson;
		private PersoneelsLid _recipientEmployee;
		private NotitieSoort _notificationType;
		private bool _notificationSent;
		private PersoneelsLid _registrantEmployee;
		private Relatie _relation;
		private string _description;
		private bool _disposed;

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="IncomingMailViewModel" /> class.
		/// </summary>
		/// <param name="dbContext">The database context.</param>
		/// <param name="document">The document.</param>
		/// <exception cref="System.ArgumentNullException">
		/// dbContext
		/// or
		/// document
		/// </exception>
		public IncomingMailViewModel(Entities dbContext, DocumentViewModel document)
		{
			// Subscribed before anything is assigned, so the property sets in the constructor
			// already pass through the handler.
			PropertyChanged += IncomingMail_PropertyChanged;

			if (dbContext == null) throw new ArgumentNullException("dbContext");

			_dbContext = dbContext;
			Document = document ?? throw new ArgumentNullException("document");
			Document.PropertyChanged += Document_PropertyChanged;
			Document.Loaded += Document_Loaded;

			InitializeCommands();

			Employees = GetActiveEmployees();
			NotificationTypes = GetNotificationTypes();

			// The registrant is the signed-in user's employee record, or null when no one is
			// authenticated.
			RegistrantEmployee = ConfigService.Current.UserSettings.IsAuthenticated() ? GetEmployeeById(ConfigService.Current.Credentials.PersoonId) : null;
		}

		#endregion

		private void InitializeCommands()
		{
			SelectSenderRelationCommand = new RelayCommand(execute => SelectSenderRelation(), canExecute => CanSelectSenderRelation());
			ClearSenderRelationCommand = new RelayCommand(execute => ClearSenderRelation(), canExecute => CanClearSenderRelation());
			// The command parameter goes through Convert.ToInt32: null becomes 0, which CanLoad
			// rejects, and a non-numeric string throws.
			LoadCommand = new RelayCommand(incomingMailId => Load(Convert.ToInt32(incomingMailId)), incomingMailId => CanLoad(Convert.ToInt32(incomingMailId)));
			LoadByDocumentIdCommand = new RelayCommand(documentId => LoadByDocumentId(Convert.ToInt32(documentId)), documentId => CanLoadByDocumentId(Convert.ToInt32(documentId)));
			SaveCommand = new RelayCommand(execute => Save(), canExecute => CanSave());
			DeleteCommand = new RelayCommand(execute => Delete(), canExecute => CanDelete());
			ClearCommand = new RelayCommand(execute => Clear(), canExecute => CanClear());
		}

		private void DisposeCommands()
		{
			SelectSenderRelationCommand = null;
			ClearSenderRelationCommand = null;
			LoadCommand = null;
			LoadByDocumentIdCommand = null;
			SaveCommand = null;
			DeleteCommand = null;
			ClearCommand = null;
		}

		#region Dependency Properties & Properties

		/// <summary>
		/// Gets the document.
		/// </summary>
		protected DocumentViewModel Document { get => _document; private set => SetProperty(ref _document, value); }

		/// <summary>
		/// Gets or sets the notification types.
		/// </summary>
		/// <value>
		/// The notification types.
		/// </value>
		public IEnumerable<NotitieSoort> NotificationTypes { get => _notificationTypes; set => SetProperty(ref _notificationTypes, value); }

		/// <summary>
		/// Gets or sets the employees.
		/// </summary>
		/// <value>
		/// The employees.
		/// </value>
		public IEnumerable<PersoneelsLid> Employees { get => _employees; private set => SetProperty(ref _employees, value); }

		/// <summary>
		/// Gets or sets the ID of the incoming mail.
		/// </summary>
		/// <value>
		/// The ID of the incoming mail.
		/// </value>
		public int? Id { get => _id; private set => SetProperty(ref _id, value); }

		/// <summary>
		/// Gets or sets the received-on date.
		/// </summary>
		/// <value>
		/// The received-on date.
		/// </value>
		[LocalizedDisplayName("ReceivedMessage_ReceivedOn_DisplayName"), LocalizedRequired]
		public DateTime? ReceivedOn { get => _receivedOn; set => SetProperty(ref _receivedOn, value); }

		/// <summary>
		/// Gets or sets a value indicating whether this incoming mail is handled.
		/// </summary>
		/// <value>
		///   <c>true</c> if this incoming mail is handled; otherwise, <c>false</c>.
		/// </value>
		public bool IsHandled { get => _handled; set => SetProperty(ref _handled, value); }

		/// <summary>
		/// Gets the display ID.
		/// </summary>
		/// <value>
		/// The display ID.
		/// </value>
		public string DisplayId => Id == null ? string.Format("{0} ({1})", GetProvisionalId(), LocalizationSource.Instance["ReceivedMessage_Provisional_Text"]) : Id.ToString();

		/// <summary>
		/// Shows the highest stored ID plus one, e.g. 41 gives "42 (…)", and 1 for an empty table.
		/// It is cached in _provisionalId, with 0 meaning not computed yet. The ID the database
		/// assigns on save can differ.
		/// </summary>
		private int GetProvisionalId()
		{
			// While no id has been set, retrieve a temporary id for indication purpose in the meantime.
			if (_provisionalId == 0)
				_provisionalId = (_dbContext.InkomendePoststukken.OrderByDescending(m => m.ID).FirstOrDefault()?.ID ?? 0) + 1;

			return _provisionalId;
		}

		/// <summary>
		/// Gets or sets the flow of the incoming mail.
		/// </summary>
		/// <value>
		/// The flow of the incoming mail.
		/// </value>
		[LocalizedDisplayName("ReceivedMessage_Flow_DisplayName"), LocalizedRequired(MissingValue = MailFlow.NotSet)]
		public MailFlow Flow { get => _flow; set => SetProperty(ref _flow, value); }

		/// <summary>
		/// Gets or sets the sender relation.
		/// </summary>
		/// <value>
		/// The sender relation.
		/// </value>
		[LocalizedDisplayName("ReceivedMessage_SenderRelation_DisplayName"), LocalizedRequired]
		public Relatie SenderRelation
		{
			get => _senderRelation;

			set
			{
				// Compared by ID, not by reference, so another instance of the same entity (or
				// null over null) raises nothing. Both this property and its ID counterpart are
				// notified, since the ID getter derives from the entity.
				if (value?.ID == _senderRelation?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("SenderRelationId");
				_senderRelation = value;
				OnPropertyChanged();
				OnPropertyChanged("SenderRelationId");
			}
		}
		/// <summary>
		/// Gets or sets the sender relation ID.
		/// </summary>
		/// <value>
		/// The sender relation ID.
		/// </value>
		public int? SenderRelationId { get => SenderRelation?.ID; set => SenderRelation = value == SenderRelation?.ID ? SenderRelation : value == null ? null : _dbContext.Relaties.SingleOrDefault(relation => relation.ID == value); }

		/// <summary>
		/// Gets or sets the sender person.
		/// </summary>
		/// <value>
		/// The sender person.
		/// </value>
		public Persoon SenderPerson
		{
			get => _senderPerson;

			set
			{
				if (value?.ID == _senderPerson?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("SenderPersonId");
				_senderPerson = value;
				OnPropertyChanged();
				OnPropertyChanged("SenderPersonId");
			}
		}

		/// <summary>
		/// Gets or sets the sender person ID.
		/// </summary>
		/// <value>
		/// The sender person ID.
		/// </value>
		public int? SenderPersonId { get => SenderPerson?.ID; set => SenderPerson = value == SenderPerson?.ID ? SenderPerson : SenderRelation != null && value != null ? GetPersonById(SenderRelation.ID, value.Value) : null; }

		/// <summary>
		/// Gets or sets the recipient employee.
		/// </summary>
		/// <value>
		/// The recipient employee.
		/// </value>
		[LocalizedDisplayName("ReceivedMessage_RecipientEmployee_DisplayName"), LocalizedRequired]
		public PersoneelsLid RecipientEmployee
		{
			get => _recipientEmployee;

			set
			{
				if (value?.ID == _recipientEmployee?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("RecipientEmployeeId");
				_recipientEmployee = value;
				OnPropertyChanged();
				OnPropertyChanged("RecipientEmployeeId");
			}
		}

		/// <summary>
		/// Gets or sets the recipient employee ID.
		/// </summary>
		/// <value>
		/// The recipient employee ID.
		/// </value>
		public int? RecipientEmployeeId { get => RecipientEmployee?.ID; set => RecipientEmployee = value == RecipientEmployee?.ID ? RecipientEmployee : value == null ? null : GetEmployeeById(value.Value); }

		/// <summary>
		/// Gets or sets the notification type.
		/// </summary>
		/// <value>
		/// The notification type.
		/// </value>
		public NotitieSoort NotificationType
		{
			get => _notificationType;

			set
			{
				if (value?.ID == _notificationType?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("NotificationTypeId");
				_notificationType = value;
				OnPropertyChanged();
				OnPropertyChanged("NotificationTypeId");
			}
		}

		/// <summary>
		/// Gets or sets the notification type ID.
		/// </summary>
		/// <value>
		/// The notification type ID.
		/// </value>
		public int? NotificationTypeId { get => NotificationType?.ID; set => NotificationType = value == NotificationType?.ID ? NotificationType : value == null ? null : GetNotificationTypeById(value.Value); }

		/// <summary>
		/// Gets or sets a value indicating whether this notification has been sent.
		/// </summary>
		/// <value>
		///   <c>true</c> if the notification has been sent; otherwise, <c>false</c>.
		/// </value>
		public bool IsNotificationSent { get => _notificationSent; set => SetProperty(ref _notificationSent, value); }

		/// <summary>
		/// Gets or sets the registrant.
		/// </summary>
		/// <value>
		/// The registrant.
		/// </value>
		public PersoneelsLid RegistrantEmployee
		{
			get => _registrantEmployee;

			set
			{
				if (value?.ID == _registrantEmployee?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("RegistrantEmployeeId");
				_registrantEmployee = value;
				OnPropertyChanged();
				OnPropertyChanged("RegistrantEmployeeId");
			}
		}

		/// <summary>
		/// Gets or sets the registrant ID.
		/// </summary>
		/// <value>
		/// The registrant ID.
		/// </value>
		public int? RegistrantEmployeeId { get => RegistrantEmployee?.ID; set => RegistrantEmployee = value == RegistrantEmployee?.ID ? RegistrantEmployee : value == null ? null : GetEmployeeById(value.Value); }

		/// <summary>
		/// Gets or sets the relation.
		/// </summary>
		/// <value>
		/// The relation.
		/// </value>
		[LocalizedDisplayName("ReceivedMessage_Relation_DisplayName"), LocalizedRequired]
		public Relatie Relation
		{
			get => _relation;

			set
			{
				if (value?.ID == _relation?.ID) return;
				OnPropertyChanging();
				OnPropertyChanging("RelationId");
				_relation = value;
				OnPropertyChanged();
				OnPropertyChanged("RelationId");
			}
		}

		/// <summary>
		/// Gets or sets the relation ID.
		/// </summary>
		/// <value>
		/// The relation ID.
		/// </value>
		public int? RelationId { get => Relation?.ID; set => Relation = value == Relation?.ID ? Relation : value == null ? null : GetRelationById(value.Value); }

		/// <summary>
		/// Gets or sets the description.
		/// </summary>
		/// <value>
		/// The description.
		/// </value>
		public string Description { get => _description; set => SetProperty(ref _description, value); }

		/// <summary>
		/// Gets a value indicating whether this incoming mail has changes.
		/// </summary>
		/// <value>
		///   <c>true</c> if this instance has changes; otherwise, <c>false</c>.
		/// </value>
		public bool HasChanges
		{
			get
			{
				// A new entry never reports changes. An existing one queries the database on every
				// read, and CanSave reads this property.
				if (Id == null) return false;

				var incomingMail = _dbContext.InkomendePoststukken.Single(m => m.ID == Id.Value);
				if (incomingMail == null) return false;

				// == and != share precedence and bind left to right, so each Flow line reads (Flow
				// == X) != flag. For example, Flow = Fax against a record with Fax = true and the
				// other three flags false gives false on all four lines.
				return Relation?.ID != incomingMail.Tbv
					|| ReceivedOn != incomingMail.Datum
					|| Description != incomingMail.Omschrijving
					|| IsHandled != incomingMail.Voldaan
					|| Flow == MailFlow.Email != incomingMail.E_mail
					|| Flow == MailFlow.PostalMail != incomingMail.Brief
					|| Flow == MailFlow.Fax != incomingMail.Fax
					|| Flow == MailFlow.File != incomingMail.Bestand
					|| SenderRelation?.ID != incomingMail.Van
					|| RecipientEmployee?.ID != incomingMail.Voor;
			}
		}
		
		#endregion

		#region IDataErrorInfo

		/// <summary>
		/// Gets the error message for the property with the given name.
		/// </summary>
		/// <value>
		/// The error message for the property. The default is an empty string ("").
		/// </value>
		public override string this[string propertyName]
		{
			get
			{
				// If the object is disabled or read-only, validation is not necessary.
				if (!IsEnabled || IsReadOnly) return string.Empty;

				// Get the property details.
				var propertyInfo = GetType().GetProperty(propertyName);
				// Names that are not properties of this type give no error.
				if (propertyInfo == null) return string.Empty;

				var validationContext = new ValidationContext(this, null, null) { MemberName = propertyName };

				// Get the display name
				if (propertyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).Any())
				{
					// LocalizedDisplayName takes precedence over DisplayName when both are
					// present.
					validationContext.DisplayName = (propertyInfo.GetCustomAttributes(typeof(LocalizedDisplayNameAttribute), true).FirstOrDefault() as LocalizedDisplayNameAttribute)?.DisplayName;
				}
				else if (propertyInfo.GetCustomAttributes(typeof(System.ComponentModel.DisplayNameAttribute), true).Any())
				{
					validationContext.DisplayName = (propertyInfo.GetCustomAttributes(typeof(System.ComponentModel.DisplayNameAttribute), true).FirstOrDefault() as System.ComponentModel.DisplayNameAttribute)?.DisplayName;
				}

				// Validate the property.
				var validationResults = new List<ValidationResult>();
				// Only the first failing rule's message is returned.
				if (Validator.TryValidateProperty(propertyInfo.GetValue(this, null), validationContext, validationResults)) return string.Empty;

				// If the property is invalid, return the error message.
				return validationResults.FirstOrDefault()?.ErrorMessage;
			}
		}

		#endregion

		#region IValidatable

		/// <summary>
		/// Indicates whether all required properties have been provided with a valid value.
		/// </summary>
		/// <returns>
		///   <see langword="true" />, when the user provided all required data for the object; otherwise, <see langword="false" />.
		/// </returns>
		protected override bool Validate()
		{
			// Every property is checked even after one fails, so all of their errors are
			// evaluated, not just the first.
			var isValid = this.IsPropertyValid("Relation");
			if (!this.IsPropertyValid("Flow")) isValid = false;
			if (!this.IsPropertyValid("SenderRelation")) isValid = false;
			if (!this.IsPropertyValid("RecipientEmployee")) isValid = false;
			if (!this.IsPropertyValid("ReceivedOn")) isValid = false;

			// IsUpdating is set while the properties are re-raised, so the views re-query their
			// errors but IncomingMail_PropertyChanged returns early; otherwise it would reset
			// IsValidated and the "SenderRelation" notification would clear SenderPerson.
			IsUpdating = true;

			OnPropertyChanged("Relation");
			OnPropertyChanged("Flow");
			OnPropertyChanged("SenderRelation");
			OnPropertyChanged("RecipientEmployee");
			OnPropertyChanged("ReceivedOn");

			IsUpdating = false;

			// This is set only after the re-raise, because any change seen outside IsUpdating sets
			// IsValidated back to false.
			IsValidated = true;
			return isValid;
		}

		#endregion

		#region Commands

		#region SelectSenderRelationCommand

		/// <summary>
		/// Gets the "Select Sender Relation" command.
		/// </summary>
		/// <value>
		/// The "Select Sender Relation" command.
		/// </value>
		public ICommand SelectSenderRelationCommand { get; private set; }

		private bool CanSelectSenderRelation() => !_disposed && IsEnabled && !IsReadOnly;

		private void SelectSenderRelation()
		{
			var dialog = new ZoekRelatie();
			if (dialog.ShowDialog() == true) SenderRelation = dialog.CurrentRelatie == null ? null : GetRelationById(dialog.CurrentRelatie.ID);
		}

		#endregion

		#region ClearSenderRelationCommand

		/// <summary>
		/// Gets the "Clear Sender Relation" command.
		/// </summary>
		/// <value>
		/// The "Clear Sender Relation" command.
		/// </value>
		public ICommand ClearSenderRelationCommand { get; private set; }

		private bool CanClearSenderRelation() => !_disposed && IsEnabled && !IsReadOnly && SenderRelation != null;

		private void ClearSenderRelation() => SenderRelation = null;

		#endregion

		#region LoadCommand

		/// <summary>
		/// Gets the "Load" command.
		/// </summary>
		/// <value>
		/// The "Load" command.
		/// </value>
		public ICommand LoadCommand { get; private set; }

		private bool CanLoad(int incomingMailId) => !_disposed && incomingMailId > 0 && _dbContext.InkomendePoststukken.Any(incomingMail => incomingMail.ID == incomingMailId);

		private void Load(int id)
		{
			// Clear runs first, so fields the record does not set keep their defaults. For
			// example, Flow stays NotSet when none of the four flags is true.
			Clear();
			OnLoading();

			var incomingMail = _dbContext.InkomendePoststukken
				.Include(i => i.VoorMedewerker)
				.Include(i => i.TenBehoeveVanRelatie)
				.Include(i => i.IngeboektDoorMedewerker)
				.Include(i => i.KomtVanRelatie)
				.Single(m => m.ID == id);

			Id = incomingMail.ID;
			ReceivedOn = incomingMail.Datum;
			RecipientEmployee = incomingMail.VoorMedewerker;
			Relation = incomingMail.TenBehoeveVanRelatie;
			Description = incomingMail.Omschrijving;
			// The flags are tested in this order and the first true one wins.
			if (incomingMail.Brief) Flow = MailFlow.PostalMail;
			else if (incomingMail.Fax) Flow = MailFlow.Fax;
			else if (incomingMail.E_mail) Flow = MailFlow.Email;
			else if (incomingMail.Bestand) Flow = MailFlow.File;
			IsNotificationSent = incomingMail.NotitieGemaakt;
			RegistrantEmployee = incomingMail.IngeboektDoorMedewerker;
			IsHandled = incomingMail.Voldaan;
			SenderRelation = incomingMail.KomtVanRelatie;
			// The record holds no sender person, so it is left empty after SenderRelation is set.
			SenderPerson = null;

			OnLoaded();
		}

		#endregion

		#region LoadByDocumentIdCommand

		/// <summary>
		/// Gets the "Load By Document ID" command.
		/// </summary>
		/// <value>
		/// The "Load By Document ID" command.
		/// </value>
		public ICommand LoadByDocumentIdCommand { get; private set; }

		private bool CanLoadByDocumentId(int documentId) => !_disposed && documentId > 0 && _dbContext.InkomendePoststukken.Any(m => m.Document.ID == documentId);

		private void LoadByDocumentId(int documentId)
		{
			Clear();
			OnLoading();

			var incomingMail = _dbContext.InkomendePoststukken
				.Include(i => i.VoorMedewerker)
				.Include(i => i.TenBehoeveVanRelatie)
				.Include(i => i.IngeboektDoorMedewerker)
				.Include(i => i.KomtVanRelatie)
				.Single(m => m.Document.ID == documentId);

			// Only loading by document ID enables the form.
			IsEnabled = true;

			Id = incomingMail.ID;
			ReceivedOn = incomingMail.Datum;
			RecipientEmployee = incomingMail.VoorMedewerker;
			Relation = incomingMail.TenBehoeveVanRelatie;
			Description = incomingMail.Omschrijving;
			if (incomingMail.Brief) Flow = MailFlow.PostalMail;
			else if (incomingMail.Fax) Flow = MailFlow.Fax;
			else if (incomingMail.E_mail) Flow = MailFlow.Email;
			else if (incomingMail.Bestand) Flow = MailFlow.File;
			IsNotificationSent = incomingMail.NotitieGemaakt;
			RegistrantEmployee = incomingMail.IngeboektDoorMedewerker;
			IsHandled = incomingMail.Voldaan;
			SenderRelation = incomingMail.KomtVanRelatie;
			SenderPerson = null;

			OnLoaded();
		}

		/// <summary>
		/// Occurs when one of the "Load" commands is executed.
		/// </summary>
		public event EventHandler Loading;

		/// <summary>
		/// Raises the <see cref="Loading" /> event.
		/// </summary>
		protected virtual void OnLoading() => Loading?.Invoke(this, EventArgs.Empty);

		/// <summary>
		/// Occurs when one of the "Load" commands has been executed.
		/// </summary>
		public event EventHandler Loaded;

		/// <summary>
		/// Raises the <see cref="Loaded" /> event.
		/// </summary>
		protected virtual void OnLoaded() => Loaded?.Invoke(this, EventArgs.Empty);

		#endregion

		#region SaveCommand

		/// <summary>
		/// Gets the "Save" command.
		/// </summary>
		/// <value>
		/// The "Save" command.
		/// </value>
		public ICommand SaveCommand { get; private set; }

		private bool CanSave()
		{
			if (_disposed || !IsEnabled || IsReadOnly) return false;

			if (!IsValid) return false;
			// A pending notification type allows saving without changes, so a note can still be
			// added to an existing entry.
			if (NotificationType != null) return true;
			// An existing entry with nothing changed cannot be saved. A new entry only has to be
			// valid.
			if (Id != null && !HasChanges) return false;

			return true;
		}

		private void Save()
		{
			OnSaving();

			// Create or Update runs before the note, so Id is filled in before
			// GetNotificationMessage formats it.
			if (!Id.HasValue) Create();
			else Update();

			if (NotificationType != null) CreateNotification();
		}

		private void Create()
		{
			var incomingMail = new InkomendPoststuk
			{
				Datum = ReceivedOn,
				VoorMedewerker = RecipientEmployee,
				TenBehoeveVanRelatie = Relation,
				Omschrijving = Description,
				Brief = Flow == MailFlow.PostalMail,
				Fax = Flow == MailFlow.Fax,
				E_mail = Flow == MailFlow.Email,
				NotitieGemaakt = IsNotificationSent,
				IngeboektDoorMedewerker = RegistrantEmployee,
				Document = _dbContext.Documenten.SingleOrDefault(document => document.ID == Document.Id),
				Bestand = Flow == MailFlow.File,
				Voldaan = IsHandled,
				KomtVanRelatie = SenderRelation
			};
			_dbContext.InkomendePoststukken.Add(incomingMail);
			// The ID is read only after saving, because the database assigns it. Setting Id then
			// refreshes DisplayId.
			_dbContext.Save();
			Id = incomingMail.ID;
			OnSaved();
		}

		private void CreateNotification()
		{
			// The note is linked to the document's relation, not to Relation. The follow-up kind
			// and the handled flag depend on IsHandled.
			var notification = new Notitie
			{
				Datum = DateTime.Now,
				PersoneelsLidVan = RegistrantEmployee,
				PersoneelsLidVoor = RecipientEmployee,
				Bericht = GetNotificationMessage(),
				NotitietypeID = 1,
				PrioriteitID = 2,
				ContactSoort = NotificationType,
				Relatie = Document.Relation,
				Vervolgcontactdatum = DateTime.Today,
				VervolgcontactsoortID = IsHandled ? 9 : 7,
				IsGelezenVoor = false,
				IsGelezenCC1 = false,
				IsGelezenCC2 = false,
				IsAfgehandeld = IsHandled
			};

			// The contact person is looked up only when the document names a person. It stays null
			// if that person is not a contact of the document's relation.
			if (Document.Person != null) notification.RelatieContactpersonen = GetContactPersonByRelationAndPerson(Document.Relation, Document.Person);
			if (IsHandled) notification.Afgehandelddatum = DateTime.Now;
			_dbContext.Notities.Add(notification);
			_dbContext.InkomendePoststukken.Single(m => m.ID == Id).NotitieGemaakt = true;
			_dbContext.Save();
			IsNotificationSent = true;
			NotificationType = null;
		}

		/// <summary>
		/// The arguments fill the resource's placeholders in this order: {0} Id, {1} subject, then
		/// relation name, search code, phone, fax and e-mail. Document.Relation must not be null
		/// here.
		/// </summary>
		private string GetNotificationMessage()
			=> string.Format(LocalizationSource.Instance["RegisterDocument_ReceivedMessage_Notification_Message"],
				Id,
				Document.Subject,
				Document.Relation.BedrijfsNaam,
				Document.Relation.ZoekCode,
				Document.Relation.TelNr,
				Document.Relation.FaxNr,
				Document.Relation.E_Mail);

		private void Update()
		{
			var incomingMail = _dbContext.InkomendePoststukken.Single(m => m.ID == Id);
			incomingMail.Datum = ReceivedOn;
			// The navigation is reassigned only when the ID differs, so an equal entity loaded as
			// another instance is left in place.
			if (incomingMail.KomtVanRelatie?.ID != SenderRelation?.ID) incomingMail.KomtVanRelatie = SenderRelation;
			if (incomingMail.VoorMedewerker?.ID != RecipientEmployee?.ID) incomingMail.VoorMedewerker = RecipientEmployee;
			if (incomingMail.TenBehoeveVanRelatie?.ID != Relation?.ID) incomingMail.TenBehoeveVanRelatie = Relation;
			incomingMail.Omschrijving = Description;
			incomingMail.Brief = Flow == MailFlow.PostalMail;
			incomingMail.Fax = Flow == MailFlow.Fax;
			incomingMail.E_mail = Flow == MailFlow.Email;
			incomingMail.Bestand = Flow == MailFlow.File;
			incomingMail.Voldaan = IsHandled;
			_dbContext.Save();
			OnSaved();
		}

		/// <summary>
		/// Occurs when one of the "Save" commands is executed.
		/// </summary>
		public event EventHandler Saving;

		/// <summary>
		/// Raises the <see cref="Saving" /> event.
		/// </summary>
		protected virtual void OnSaving() => Saving?.Invoke(this, EventArgs.Empty);

		/// <summary>
		/// Occurs when one of the "Save" commands has been executed.
		/// </summary>
		public event EventHandler Saved;

		/// <summary>
		/// Raises the <see cref="Saved" /> event.
		/// </summary>
		protected virtual void OnSaved() => Saved?.Invoke(this, EventArgs.Empty);

		#endregion

		#region DeleteCommand

		/// <summary>
		/// Gets the "Delete" command.
		/// </summary>
		/// <value>
		/// The "Delete" command.
		/// </value>
		public ICommand DeleteCommand { get; private set; }

		private bool CanDelete() => !_disposed && IsEnabled && !IsReadOnly && Id != null;

		private void Delete()
		{
			OnDeleting();
			var incomingMail = _dbContext.InkomendePoststukken.Single(r => r.ID == Id.Value);
			_dbContext.InkomendePoststukken.Remove(incomingMail);
			_dbContext.Save();
			// The form goes back to the new-entry state before Deleted is raised.
			Clear();
			OnDeleted();
		}

		/// <summary>
		/// Occurs when one of the "Delete" commands is executed.
		/// </summary>
		public event EventHandler Deleting;

		/// <summary>
		/// Raises the <see cref="Deleting" /> event.
		/// </summary>
		protected virtual void OnDeleting() => Deleting?.Invoke(this, EventArgs.Empty);

		/// <summary>
		/// Occurs when one of the "Delete" commands has been executed.
		/// </summary>
		public event EventHandler Deleted;

		/// <summary>
		/// Raises the <see cref="Deleted" /> event.
		/// </summary>
		protected virtual void OnDeleted() => Deleted?.Invoke(this, EventArgs.Empty);

		#endregion

		#region ClearCommand

		/// <summary>
		/// Gets the "Clear" command.
		/// </summary>
		/// <value>
		/// The "Clear" command.
		/// </value>
		public ICommand ClearCommand { get; private set; }

		/// <summary>
		/// Determines whether this instance can execute the "Clear" command.
		/// </summary>
		/// <returns>
		///   <c>true</c> if this instance can execute the "Clear" command; otherwise, <c>false</c>.
		/// </returns>
		protected virtual bool CanClear() => !_disposed && IsEnabled && !IsReadOnly;
		/// <summary>
		/// Clears this content object.
		/// </summary>
		protected virtual void Clear()
		{
			// Clearing Id switches DisplayId back to the provisional number.
			Id = null;
			Relation = null;
			Flow = MailFlow.NotSet;
			SenderRelation = null;
			SenderPerson = null;
			Description = null;
			RecipientEmployee = null;
			NotificationType = null;
			IsNotificationSent = false;
			IsHandled = false;
			ReceivedOn = DateTime.Now;
			// Same rule as in the constructor, so a cleared form keeps the signed-in user as
			// registrant.
			RegistrantEmployee = ConfigService.Current.UserSettings.IsAuthenticated() ? GetEmployeeById(ConfigService.Current.Credentials.PersoonId) : null;
		}

		#endregion

		#endregion

		#region Data access methods

		/// <summary>
		/// An employee is active while the leaving date is empty or in the future. ToArray runs the
		/// query once, so bindings do not query again.
		/// </summary>
		private IEnumerable<PersoneelsLid> GetActiveEmployees()
			=> _dbContext.PersoneelsLeden.Where(employee => employee.DatumUitDienst == null || employee.DatumUitDienst > DateTime.Now).OrderBy(employee => employee.NaamPersoneel).ToArray();

		private IEnumerable<NotitieSoort> GetNotificationTypes()
			=> _dbContext.NotitieSoorten.OrderBy(notificationType => notificationType.ContactSoort).ToArray();

		private NotitieSoort GetNotificationTypeById(int notificationTypeId)
			=> _dbContext.NotitieSoorten.SingleOrDefault(notificationType => notificationType.ID == notificationTypeId);

		private Relatie GetRelationById(int relationId)
			=> _dbContext.Relaties.SingleOrDefault(relation => relation.ID == relationId);

		private PersoneelsLid GetEmployeeById(int employeeId)
			=> _dbContext.PersoneelsLeden.SingleOrDefault(employee => employee.ID == employeeId);

		private Persoon GetPersonById(int relationId, int personId)
			=> _dbContext.Personen.SingleOrDefault(p => p.RelatieContactpersonen.Any(c => c.RelatieID == relationId) && p.ID == personId);

		private RelatieContactpersoon GetContactPersonByRelationAndPerson(Relatie relation, Persoon person)
			=> _dbContext.RelatieContactpersonen.SingleOrDefault(c => c.RelatieID == relation.ID && c.PersoonID == person.ID);

		#endregion

		#region Event handlers

		private void IncomingMail_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null) throw new ArgumentNullException("eventArgs");
			// Notifications raised during Validate are ignored here.
			if (IsUpdating) return;

			// Any property change invalidates the last validation.
			IsValidated = false;

			switch (eventArgs.PropertyName)
			{
				case "IsEnabled":
					Validate();
					break;

				case "SenderRelation":
					// The sender person must be a contact of the sender relation, so it is dropped
					// whenever the relation changes.
					SenderPerson = null;
					break;

				case "Id":
					OnPropertyChanged("DisplayId");
					break;
			}
		}

		private void Document_Loaded(object sender, EventArgs eventArgs)
		{
			// The form loads only when an entry is already registered for the document's ID.
			if (Document.Id != null && CanLoadByDocumentId(Document.Id.Value)) LoadByDocumentId(Document.Id.Value);
		}

		private void Document_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
		{
			if (eventArgs == null) throw new ArgumentNullException("eventArgs");
			// Changes made while the document updates itself are ignored.
			if (Document.IsUpdating) return;

			switch (eventArgs.PropertyName)
			{
				case "Relation":
					// Once the entry has an ID, a change of the document's relation is no longer
					// copied into the form.
					if (Id != null) break;
					// The sender only follows the document's relation while it still equals the
					// form's relation (both null counts as equal). This must run before Relation
					// is assigned below, since it compares with the old Relation.
					if (SenderRelationId == RelationId)
					{
						SenderRelation = Document.Relation;
						SenderPerson = Document.Person;
					}
					Relation = Document.Relation;
					break;

				case "Remarks":
					Description = Document.Remarks;
					break;
			}
		}
		#endregion

		#region IDisposable

		/// <summary>
		/// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Disposes the specified disposing.
		/// </summary>
		/// <param name="disposing">if set to <c>true</c> [disposing].</param>
		protected virtual void Dispose(bool disposing)
		{
			// Calling Dispose more than once is harmless. Once disposed, every CanX method returns
			// false.
			if (_disposed) return;

			if (disposing)
			{
				DisposeCommands();
				if (Document != null)
				{
					Document.PropertyChanged -= Document_PropertyChanged;
					Document.Loaded -= Document_Loaded;
				}
				// Unsubscribing from the Document's events stops the Document's handlers from
				// reaching this instance after disposal.
				PropertyChanged -= IncomingMail_PropertyChanged;
			}
			_disposed = true;
		}

		#endregion
	}
}
