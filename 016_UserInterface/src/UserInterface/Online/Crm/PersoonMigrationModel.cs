/*
 * Moves one local Persoon record into the CRM through IPersonManager. The constructor maps the
 * source into a new, unsaved IPerson. MigrateAsync validates that person and searches the CRM for
 * unlinked persons whose full name matches. It then asks the user, in a dialog, to link to the
 * single match or to pick one of several. A confirmed match is updated from the source; otherwise
 * a new CRM person is created. Every successful path writes the CRM id and name back onto the
 * source, saves the db context and clears the source's selection. Validation errors are collected
 * so a command can show them.
 */
using System.Collections.ObjectModel;
using System.ComponentModel.DataAnnotations;
using System.Text;
using System.Windows.Input;
using System.Windows.Threading;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;
using UserInterface.Online.Crm.Migrations;
using UserInterface.Online.Resources;

namespace UserInterface.Online.Crm;

internal class PersoonMigrationModel : MigrationModel<Persoon>, Migrations.IValidatableObject
{
	private readonly Entities _dbContext;
	private readonly IPersonManager _personManager;
	private readonly ITitlesBeforeProvider _titlesBeforeProvider;
	private readonly ISalutationProvider _salutationProvider;
	private readonly ITitlesAfterProvider _titlesAfterProvider;
	/// <summary>
	/// Starts as the newly mapped person; it is replaced by an existing CRM person when the user
	/// confirms a match.
	/// </summary>
	private IPerson? _person;
	/// <summary>
	/// Used only to fill an empty OwnerId on Person; an existing owner is never overwritten.
	/// </summary>
	private IUser? _personOwner;
	private ValidationStatus _validationStatus;

	public ObservableCollection<ValidationResult> ValidationResults { get; } = [];

	public PersoonMigrationModel(
		Persoon persoon,
		Entities dbContext,
		IPersonManager personManager,
		ITitlesBeforeProvider titlesBeforeProvider,
		ISalutationProvider salutationProvider,
		ITitlesAfterProvider titlesAfterProvider) : base(persoon)
	{
		if (persoon is null)
		{
			throw new ArgumentNullException(nameof(persoon));
		}

		_dbContext = dbContext ?? throw new ArgumentNullException(nameof(dbContext));
		_personManager = personManager ?? throw new ArgumentNullException(nameof(personManager));
		_titlesBeforeProvider = titlesBeforeProvider ?? throw new ArgumentNullException(nameof(titlesBeforeProvider));
		_salutationProvider = salutationProvider ?? throw new ArgumentNullException(nameof(salutationProvider));
		_titlesAfterProvider = titlesAfterProvider ?? throw new ArgumentNullException(nameof(titlesAfterProvider));
		// Person is built here, so MigrateAsync and IsValid can dereference it without a null
		// check.
		Person = PersonMapper.ToNewPerson(Source, personManager, titlesBeforeProvider, salutationProvider, titlesAfterProvider);
		DisplayValidationErrorsCommand = new RelayCommand(fx => DisplayValidationErrors(),  fx => CanDisplayValidationErrors());
	}

	public override string Name => Source.VolledigeNaam;

	public IPerson? Person
	{
		get => _person;
		protected set => SetProperty(ref _person, value);
	}

	public IUser? PersonOwner
	{
		get => _personOwner;
		set => SetProperty(ref _personOwner, value);
	}

	public ValidationStatus ValidationStatus
	{
		get => _validationStatus;
		protected set => SetProperty(ref _validationStatus, value);
	}

	public override async Task<bool> MigrateAsync(CancellationToken cancellationToken)
	{
		// A completed record returns success without contacting the CRM again, so running a batch
		// twice does not create duplicates for it.
		if (Status is MigrationStatus.Completed)
		{
			return true;
		}

		Status = MigrationStatus.InProgress;

		// The owner is applied before validation, so the validator sees the person with its owner
		// filled in.
		EnsurePersonOwnerSet();

		if (!IsValid())
		{
			Status = MigrationStatus.Failed;
			StatusReason = ErrorMessages.ValidationFailed;
			// The failures stay in ValidationResults, where DisplayValidationErrorsCommand can
			// show them.
			return false;
		}

		try
		{
			var persons = (await SearchPersonsByNameAsync(cancellationToken)).ToArray();

			// If the user declines the single match, control falls past the multi-match branch
			// (its length is 1) and a new person is created.
			if (persons.Length == 1)
			{
				var person = persons.First();
				FoundPersonDialogViewModel dialogModel = new FoundPersonDialogViewModel(Person!, person, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
				// Invoke on the current thread's dispatcher runs the dialog synchronously, so
				// IsConfirmed is read only after the dialog closes.
				Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowDialog(dialogModel));

				if (dialogModel.IsConfirmed)
				{
					Person = person;
					PersonMapper.Update(Person!, Source, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
					// Called again because Person now refers to the found CRM person, which may
					// have no owner yet.
					EnsurePersonOwnerSet();
					// The mapping is written to Source before Save, so the local row stores the
					// CRM id even if the CRM update that follows throws.
					SetMapping();
					_dbContext.Save();
					await _personManager.UpdatePersonAsync(Person!, cancellationToken);
					Status = MigrationStatus.Completed;
					Source.IsSelected = false;
					return true;
				}
			}

			if (persons.Length > 1)
			{
				FoundPersonsDialogViewModel dialogModel = new FoundPersonsDialogViewModel(Person!, persons, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
				Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowDialog(dialogModel));

				if (dialogModel.IsConfirmed)
				{
					// The selected entry is matched by Id back to the instance from the search
					// results, rather than using the dialog's object directly.
					Person = persons.First(matchingPerson => matchingPerson.Id == dialogModel.SelectedPerson!.Id);
					PersonMapper.Update(Person!, Source, _titlesBeforeProvider, _salutationProvider, _titlesAfterProvider);
					EnsurePersonOwnerSet();
					SetMapping();
					_dbContext.Save();
					await _personManager.UpdatePersonAsync(Person!, cancellationToken);
					Status = MigrationStatus.Completed;
					Source.IsSelected = false;
					return true;
				}
			}

			// Reached when there are no matches or the user declined every dialog; the id returned
			// by the create call is copied to Person so SetMapping records it.
			var createResult = await _personManager.CreatePersonAsync(Person!, cancellationToken);

			Person!.Id = createResult!.Id;
			SetMapping();
			_dbContext.Save();
			Status = MigrationStatus.Completed;
			Source.IsSelected = false;
		}
		catch (UserFriendlyException exception)
		{
			Status = MigrationStatus.Failed;
			StatusReason = exception.Message;
			return false;
		}
		catch (Exception exception)
		{
			Exception = exception;
			Status = MigrationStatus.Failed;
			StatusReason = ErrorMessages.UnexpectedError;
			return false;
		}

		return true;
	}

	private void EnsurePersonOwnerSet()
	{
		// Both null and Guid.Empty count as "no owner"; if PersonOwner is also null, the person
		// stays without an owner.
		if (Person.OwnerId is null || Person.OwnerId == Guid.Empty)
		{
			if (PersonOwner is not null)
			{
				Person.OwnerId = PersonOwner.Id;
			}
		}
	}

	public ICommand DisplayValidationErrorsCommand { get; }

	/// <summary>
	/// Builds a Dutch heading, a blank line, then one "- " bullet per error message.
	/// </summary>
	private void DisplayValidationErrors()
	{
		StringBuilder message = new StringBuilder();

		message.AppendLine("De volgende validatiefouten zijn gevonden:");
		message.AppendLine();

		foreach (ValidationResult validationResult in ValidationResults)
		{
			message.Append("- ");
			message.AppendLine(validationResult.ErrorMessage);
		}

		Dispatcher.CurrentDispatcher.Invoke(() => WindowService.Current.ShowMessageDialog(message.ToString()));
	}

	private bool CanDisplayValidationErrors()
	{
		// True only after a failed validation that left at least one result.
		return ValidationStatus is ValidationStatus.Failed and ValidationStatus.Failed &&
		       ValidationResults.Count > 0;
	}

	public bool IsValid()
	{
		ValidationStatus = ValidationStatus.NotSet;
		ValidationResults.Clear();

		ValidationStatus = ValidationStatus.InProgress;
		// The status is reset on every call. validateAllProperties is true, so every validation
		// attribute is checked, not only Required.
		ValidationStatus = Validator.TryValidateObject(Person!, new ValidationContext(Person!), ValidationResults, true) ? ValidationStatus.Completed : ValidationStatus.Failed;

		return ValidationStatus == ValidationStatus.Completed;
	}

	/// <summary>
	/// The CRM is filtered by last name only. Locally, persons already linked to another Persoon
	/// are dropped and only case-insensitive full-name matches are kept. For example, three
	/// "Jansen" results, one already linked elsewhere and one with another first name, leave one
	/// candidate.
	/// </summary>
	private async Task<IEnumerable<IPerson>> SearchPersonsByNameAsync(CancellationToken cancellationToken)
	{
		var filter = new Dictionary<string, IEnumerable<string>>
		{
			["LastName"] = [Source.Achternaam!]
		};

		var mappedPersonIds = GetMappedPersonIds(Source);

		return (await _personManager.SearchPersonsAsync(filter, cancellationToken))
			.Where(person => !mappedPersonIds.Contains(person.Id))
			.Where(person => person.FullNameEquals(Source, StringComparison.OrdinalIgnoreCase))
			.ToArray();
	}

	/// <summary>
	/// Returns the CRM ids linked to local records, leaving out this record's own link so its
	/// current CRM person stays findable. For example, own link A and others linked to B and C
	/// gives [B, C].
	/// </summary>
	private IEnumerable<Guid> GetMappedPersonIds(Persoon persoon)
	{
		var query = _dbContext
			.Personen
			.Where(p => p.CrmPersonId != null && p.CrmPersonId != Guid.Empty);

		if (persoon is not null && persoon.CrmPersonId.HasValue && persoon.CrmPersonId.Value != Guid.Empty)
		{
			query = query.Where(p => p.CrmPersonId != persoon.CrmPersonId.Value);
		}

		return query.Select(p => p.CrmPersonId!.Value).ToArray();
	}

	private void SetMapping()
	{
		// Saving is left to the caller's _dbContext.Save.
		Source.CrmPersonId = Person.Id;
		Source.CrmPersonName = Person!.GetFullName();
	}
}
