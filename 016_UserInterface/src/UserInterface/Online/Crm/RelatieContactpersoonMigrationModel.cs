/*
 * Migrates one RelatieContactpersoon to a contact and its person through the contact and person
 * managers. The resulting ids are recorded back on the source entities and saved via the Entities
 * context. The constructor maps the source into a new Contact, building the person from its
 * existing mapping when Source.Persoon is already mapped. MigrateAsync validates, then searches
 * existing contacts by last name. One or more hits open a dialog, and a confirmed choice updates
 * that existing contact instead of creating one. Otherwise it migrates the person first when
 * needed, then creates the contact.
 */
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using BRANODEX.Online.Crm.Resources;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using System.Data.Entity;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Input;
using System.Windows.Threading;
using UserInterface.MVVM;
using UserInterface.Online.Crm.Migrations;
using UserInterface.Online.Resources;
using ErrorMessages = UserInterface.Online.Resources.ErrorMessages;

namespace UserInterface.Online.Crm
{
    internal class RelatieContactpersoonMigrationModel : MigrationModel<RelatieContactpersoon>, Migrations.IValidatableObject
    {
        /// <summary>
        /// Local database holding the source records. Save persists the ids written by
        /// SetContactMapping and SetPersonMapping.
        /// </summary>
        private readonly Entities _dbContext;
        private readonly IContactManager _contactManager;
        private readonly IContactDepartmentProvider _contactDepartmentProvider;
        private readonly IContactPositionProvider _contactPositionProvider;
        private readonly IAccountProvider _accountProvider;
        private readonly IPersonManager _personManager;
        private readonly ITitlesBeforeProvider _titlesBeforeProvider;
        private readonly ISalutationProvider _salutationProvider;
        private readonly ITitlesAfterProvider _titlesAfterProvider;
        private ValidationStatus _validationStatus;

        public ObservableCollection<ValidationResult> ValidationResults { get; } = new ObservableCollection<ValidationResult>();

        public RelatieContactpersoonMigrationModel(
            RelatieContactpersoon contactpersoon,
            Entities dbContext,
            IContactManager contactManager,
            IContactDepartmentProvider contactDepartmentProvider,
            IContactPositionProvider contactPositionProvider,
            IAccountProvider accountProvider,
            IPersonManager personManager,
            ITitlesBeforeProvider titlesBeforeProvider,
            ISalutationProvider salutationProvider,
            ITitlesAfterProvider titlesAfterProvider) : base(contactpersoon)
        {
            _dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
            _contactManager = contactManager ?? throw new ArgumentNullException(nameof(contactManager));
            _contactDepartmentProvider = contactDepartmentProvider ?? throw new ArgumentNullException(nameof(contactDepartmentProvider));
            _contactPositionProvider = contactPositionProvider ?? throw new ArgumentNullException(nameof(contactPositionProvider));
            _accountProvider = accountProvider ?? throw new ArgumentNullException(nameof(accountProvider));
            _personManager = personManager ?? throw new ArgumentNullException(nameof(personManager));
            _titlesBeforeProvider = titlesBeforeProvider ?? throw new ArgumentNullException(nameof(titlesBeforeProvider));
            _salutationProvider = salutationProvider ?? throw new ArgumentNullException(nameof(salutationProvider));
            _titlesAfterProvider = titlesAfterProvider ?? throw new ArgumentNullException(nameof(titlesAfterProvider));

            // ToNewContact starts from a fresh contact built from Source. The person is attached
            // separately below.
            Contact = ContactMapper.ToNewContact(
                Source,
                contactManager,
                contactDepartmentProvider,
                contactPositionProvider,
                personManager,
                titlesBeforeProvider,
                salutationProvider,
                titlesAfterProvider);

            if (Source.Persoon != null)
            {
                // IsMapped chooses between two mappers: ToPerson for a person that already has a
                // mapping, and ToNewPerson for one not yet migrated. With no Persoon,
                // Contact.Person is left as ToNewContact set it.
                Contact.Person = Source.Persoon.IsMapped() ?
                    PersonMapper.ToPerson(
                        Source.Persoon,
                        personManager,
                        titlesBeforeProvider,
                        salutationProvider,
                        titlesAfterProvider) :
                    PersonMapper.ToNewPerson(
                        Source.Persoon,
                        personManager,
                        titlesBeforeProvider,
                        salutationProvider,
                        titlesAfterProvider);
            }

            DisplayValidationErrorsCommand = new RelayCommand(execute =>
            {
                DisplayValidationErrors();
            }, canExecute =>
            {
                return CanDisplayValidationErrors();
            });
        }

        public override string Name => Source.Persoon.ToString();

        public IContact Contact { get; protected set; }

        /// <summary>
        /// Optional owner. EnsurePersonOwnerSet applies it only when the person has no owner yet,
        /// and MigrateAsync passes it on to PersoonMigrationModel.
        /// </summary>
        public IUser PersonOwner { get; set; }

        public ValidationStatus ValidationStatus
        {
            get => _validationStatus;
            protected set => SetProperty(ref _validationStatus, value, nameof(ValidationStatus));
        }

        /// <summary>
        /// Validates the mapped Contact, not the source. The status moves through NotSet and
        /// InProgress to Completed or Failed, so bound views see each step.
        /// </summary>
        public bool IsValid()
        {
            ValidationStatus = ValidationStatus.NotSet;
            ValidationResults.Clear();
            ValidationStatus = ValidationStatus.InProgress;
            ValidationStatus = Validator.TryValidateObject(Contact, new ValidationContext(Contact), ValidationResults, true)
                ? ValidationStatus.Completed
                : ValidationStatus.Failed;

            return ValidationStatus == ValidationStatus.Completed;
        }

        public ICommand DisplayValidationErrorsCommand { get; }

        private void DisplayValidationErrors()
        {
            var stringBuilder = new StringBuilder();
            stringBuilder.AppendLine("De volgende validatiefouten zijn gevonden:");
            stringBuilder.AppendLine();
            foreach (var validationResult in ValidationResults)
            {
                stringBuilder.Append("- ");
                stringBuilder.AppendLine(validationResult.ErrorMessage);
            }

            var message = stringBuilder.ToString();

            Dispatcher.CurrentDispatcher.Invoke(() =>
            {
                WindowService.Current.ShowMessageDialog(message);
            });
        }

        private bool CanDisplayValidationErrors()
        {
            return ValidationStatus == ValidationStatus.Failed && ValidationResults.Count > 0;
        }

        /// <summary>
        /// Order matters here. The owner is set before validation, so the validated Contact carries
        /// it. The duplicate search runs before any create. The person is migrated before the
        /// contact, so Contact.PersonId refers to a created person.
        /// </summary>
        public override async Task<bool> MigrateAsync(CancellationToken cancellationToken)
        {
            if (Status == MigrationStatus.Completed)
            {
                return true;
            }

            Status = MigrationStatus.InProgress;

            EnsurePersonOwnerSet();

            if (!IsValid())
            {
                Status = MigrationStatus.Failed;
                StatusReason = ErrorMessages.ValidationFailed;
                return false;
            }

            try
            {
                // Exactly one match opens FoundContactDialogViewModel, and more than one opens
                // FoundContactsDialogViewModel with a selection. Zero matches, or a dialog closed
                // without confirming, falls through to creating a new contact below.
                var matchingContacts = (await SearchContactsByLastNameAsync(Source, _contactManager, cancellationToken)).ToArray();
                if (matchingContacts.Length == 1)
                {
                    var matchingContact = matchingContacts.First();
                    var dialogModel = new FoundContactDialogViewModel(
                        Contact,
                        matchingContact,
                        _accountProvider,
                        _contactDepartmentProvider,
                        _contactPositionProvider,
                        _titlesBeforeProvider,
                        _salutationProvider,
                        _titlesAfterProvider);

                    Dispatcher.CurrentDispatcher.Invoke(() =>
                    {
                        WindowService.Current.ShowDialog(dialogModel);
                    });

                    if (dialogModel.IsConfirmed)
                    {
                        // Replaces the freshly mapped Contact with the existing one, then copies
                        // the source data onto it so the update carries the current values.
                        Contact = matchingContact;

                        ContactMapper.MapContact(Contact, Source, _contactDepartmentProvider, _contactPositionProvider);
                        PersonMapper.MapPerson(Contact.Person, Source.Persoon, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
                        // Called again because Contact is now a different object, whose person may
                        // have no owner.
                        EnsurePersonOwnerSet();
                        SetContactMapping();
                        SetPersonMapping();

                        // The local save comes before the remote updates. An exception from either
                        // update is caught below and marks the migration Failed with the exception
                        // message.
                        _dbContext.Save();
                        await _contactManager.UpdateContactAsync(Contact, cancellationToken);
                        await _personManager.UpdatePersonAsync(Contact.Person, cancellationToken);
                        Status = MigrationStatus.Completed;
                        // Every successful path ends with Source.IsSelected set to false.
                        Source.IsSelected = false;
                        return true;
                    }
                }
                else if (matchingContacts.Length > 1)
                {
                    var dialogModel = new FoundContactsDialogViewModel(
                        Contact,
                        matchingContacts,
                        _accountProvider,
                        _contactDepartmentProvider,
                        _contactPositionProvider,
                        _titlesBeforeProvider,
                        _salutationProvider,
                        _titlesAfterProvider);

                    Dispatcher.CurrentDispatcher.Invoke(() =>
                    {
                        WindowService.Current.ShowDialog(dialogModel);
                    });

                    if (dialogModel.IsConfirmed)
                    {
                        // Looks the choice up by Id in the search results, so the searched
                        // instance is used rather than the one the dialog holds. If no id matches,
                        // First throws, and the catch below turns that into a failure.
                        Contact = matchingContacts.First(matchingContact => matchingContact.Id == dialogModel.SelectedContact.Id);

                        ContactMapper.MapContact(Contact, Source, _contactDepartmentProvider, _contactPositionProvider);
                        PersonMapper.MapPerson(Contact.Person, Source.Persoon, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
                        EnsurePersonOwnerSet();
                        SetContactMapping();
                        SetPersonMapping();

                        _dbContext.Save();
                        await _contactManager.UpdateContactAsync(Contact, cancellationToken);
                        await _personManager.UpdatePersonAsync(Contact.Person, cancellationToken);
                        Status = MigrationStatus.Completed;
                        Source.IsSelected = false;
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                Exception = ex;
                Status = MigrationStatus.Failed;
                StatusReason = ex.Message;
                return false;
            }

            // Runs only when the person has no mapping yet: a separate PersoonMigrationModel
            // creates the person first, sharing PersonOwner. On failure, its validation state,
            // exception, status and reason are copied here so this contact shows why it failed.
            if (Source.Persoon.IsNotMapped())
            {
                var personMigration = new PersoonMigrationModel(Source.Persoon, _dbContext, _personManager, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider)
                {
                    PersonOwner = PersonOwner
                };

                if (!await personMigration.MigrateAsync(cancellationToken))
                {
                    ValidationStatus = personMigration.ValidationStatus;
                    ValidationResults.AddRange(personMigration.ValidationResults);
                    Exception = personMigration.Exception;
                    Status = personMigration.Status;
                    StatusReason = personMigration.StatusReason;
                    return false;
                }

                // Links the contact to the created person before the contact itself is created.
                Contact.Person = personMigration.Person;
                Contact.PersonId = personMigration.Person.Id;

                SetPersonMapping();
            }

            try
            {
                // The contact is created under Contact.AccountId. The returned Id is written back
                // before SetContactMapping copies it to Source and Save stores it.
                var result = await _contactManager.CreateContactAsync(Contact.AccountId, Contact, cancellationToken);
                Contact.Id = result.Id;

                SetContactMapping();
                _dbContext.Save();
                Status = MigrationStatus.Completed;
                Source.IsSelected = false;
                return true;
            }
            catch (Exception ex)
            {
                Exception = ex;
                Status = MigrationStatus.Failed;
                return false;
            }
        }

        /// <summary>
        /// Treats both null and Guid.Empty as no owner. An owner that is already set is never
        /// overwritten, and nothing changes when PersonOwner is null.
        /// </summary>
        private void EnsurePersonOwnerSet()
        {
            if ((Contact.Person.OwnerId == null || Contact.Person.OwnerId == Guid.Empty) && PersonOwner != null)
            {
                Contact.Person.OwnerId = PersonOwner.Id;
            }
        }

        /// <summary>
        /// Both Relatie and Persoon must be loaded on the source. If either is missing, this throws
        /// InvalidOperationException, which MigrateAsync catches as a failure.
        /// </summary>
        private async Task<IEnumerable<IContact>> SearchContactsByLastNameAsync(RelatieContactpersoon contactpersoon, IContactProvider contactProvider, CancellationToken cancellationToken)
        {
            if (contactpersoon == null)
            {
                throw new ArgumentNullException(nameof(contactpersoon));
            }
            if (contactProvider == null)
            {
                throw new ArgumentNullException(nameof(contactProvider));
            }

            var relatie = contactpersoon.Relatie;
            if (relatie == null)
            {
                throw new InvalidOperationException("Relatie is niet geladen");
            }

            var persoon = contactpersoon.Persoon;
            if (persoon == null)
            {
                throw new InvalidOperationException("Persoon is niet geladen");
            }

            var crmAccountId = relatie.GetCrmAccountId();
            var criteria = new Dictionary<string, IEnumerable<string>>
            {
                { "LastName", new[] { persoon.Achternaam } },
            };

            var mappedContactIds = GetMappedContactIds(Source);
            var mappedPersonIds = GetMappedPersonIds(Source.Persoon);

            // Searches contacts of the relatie's CRM account by last name. It drops contacts or
            // persons already mapped to other local records and keeps only those whose person's
            // full name equals the source's, ignoring case. For example, if the search returns
            // contacts A and B and A's Id is mapped to another local record, only B remains, and
            // only if its full name matches.
            return (await contactProvider.SearchContactsAsync(crmAccountId, criteria, true, cancellationToken))
                .Where(contact => !mappedContactIds.Contains(contact.Id) && !mappedPersonIds.Contains(contact.PersonId) && contact.Person.FullNameEquals(contactpersoon, StringComparison.OrdinalIgnoreCase))
                .ToArray();
        }

        /// <summary>
        /// Collects every CRM person id already used by a local Persoon, skipping null and
        /// Guid.Empty. It excludes this person's own id, so the person's current mapping can still
        /// come back as a match.
        /// </summary>
        private IEnumerable<Guid> GetMappedPersonIds(Persoon persoon)
        {
            var query = _dbContext.Personen.Where(p => p.CrmPersonId != null && p.CrmPersonId != Guid.Empty);
            if (persoon?.CrmPersonId != null && (persoon?.CrmPersonId ?? Guid.Empty) != Guid.Empty)
            {
                query = query.Where(p => p.CrmPersonId != persoon.CrmPersonId);
            }

            return query
                .Select(p => p.CrmPersonId.Value)
                .ToArray();
        }

        /// <summary>
        /// Does the same for contact ids: every non-null local contact mapping except this record's
        /// own. ToArray runs the query once, so the later Contains checks work on memory.
        /// </summary>
        private IEnumerable<Guid> GetMappedContactIds(RelatieContactpersoon contactpersoon)
        {
            var query = _dbContext.RelatieContactpersonen.Where(c => c.PmOnlineCrmContactId != null);
            if (contactpersoon?.PmOnlineCrmContactId != null)
            {
                var contactId = contactpersoon.PmOnlineCrmContactId.Value;
                query = query.Where(c => c.PmOnlineCrmContactId != contactId);
            }

            return query
                .Select(c => c.PmOnlineCrmContactId.Value)
                .ToArray();
        }

        /// <summary>
        /// Writes the CRM contact id and full name onto the source. They are persisted only when
        /// _dbContext.Save runs.
        /// </summary>
        private void SetContactMapping()
        {
            Source.PmOnlineCrmContactId = Contact.Id;
            Source.PmOnlineCrmContactFullName = Contact.Person.GetFullName();
        }

        /// <summary>
        /// Does the same for the person. It needs both Contact.Person and Source.Persoon to be
        /// non-null.
        /// </summary>
        private void SetPersonMapping()
        {
            Source.Persoon.CrmPersonId = Contact.Person.Id;
            Source.Persoon.CrmPersonName = Contact.Person.GetFullName();
        }

        public override string ToString()
        {
            return Contact.ToString();
        }
    }
}
