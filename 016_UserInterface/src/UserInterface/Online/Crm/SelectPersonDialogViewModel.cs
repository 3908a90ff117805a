/*
 * Lets the user pick a CRM person to link to one local Persoon. The given persons are filtered
 * into Persons on load, and again whenever SearchCriteria or IsActief changes, through the view
 * model's own PropertyChanged handler. Each pass drops persons linked to other local records,
 * applies the search text and optionally keeps only active persons. Confirm is enabled once a
 * person is selected.
 */
using System.Collections.ObjectModel;
using BRANODEX;
using BRANODEX.Domain;
using BRANODEX.Online.Crm;
using UserInterface.MVVM;

namespace UserInterface.Online.Crm;

internal class SelectPersonDialogViewModel : DialogViewModel
{
	private readonly Persoon _persoon;
	private readonly IEnumerable<IPerson> _persons;
	private IPerson? _selectedPerson;
	private string? _searchCriteria;
	/// <summary>
	/// Defaults to true, so the dialog first shows only active persons.
	/// </summary>
	private bool _isActief = true;

	public ObservableCollection<IPerson> Persons { get; } = [];

	public SelectPersonDialogViewModel(Persoon persoon, IEnumerable<IPerson> persons)
	{
		PropertyChanged += SelectContactDialogViewModel_PropertyChanged;

		_persoon = persoon ?? throw new ArgumentNullException(nameof(persoon));
		_persons = persons ?? throw new ArgumentNullException(nameof(persons));

		Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		WindowTitle = "Selecteer een beschikbare BRANODEX CRM persoon";
		WindowSubTitle = "BRANODEX Online";
		IsReadOnly = true;
	}

	public IPerson? SelectedPerson
	{
		get => _selectedPerson;
		set => SetProperty(ref _selectedPerson, value);
	}

	public string? SearchCriteria
	{
		get => _searchCriteria;
		set => SetProperty(ref _searchCriteria, value);
	}

	public bool IsActief
	{
		get => _isActief;
		set => SetProperty(ref _isActief, value);
	}

	protected override void LoadData()
	{
		FilterPersons();
	}

	private void FilterPersons()
	{
		try
		{
			// Each pass rebuilds from the full _persons list rather than narrowing the previous
			// result.
			Persons.RemoveAll();

			var mappedPersonIds = GetMappedPersonIds().ToArray();
			var persons = _persons.Where(p => !mappedPersonIds.Contains(p.Id));

			// Null or empty search text skips the text match entirely.
			if (!string.IsNullOrEmpty(SearchCriteria))
			{
				// Any single field match suffices, case-insensitively; for example "jan" matches a
				// first name "Jan" or an email "jan@…".
				persons = persons.Where(p => p.LastNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase) ||
		                                     p.FirstNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase) ||
		                                     p.InitialsContains(SearchCriteria, StringComparison.OrdinalIgnoreCase) ||
		                                     p.MiddleNameContains(SearchCriteria, StringComparison.OrdinalIgnoreCase) ||
		                                     p.EmailContains(SearchCriteria, StringComparison.OrdinalIgnoreCase));
			}

			if (IsActief)
			{
				persons = persons.Where(p => p.Status == (int)PersonStatus.Active);
			}

			// The deferred filters all run here; if one throws, Persons stays empty and an error
			// dialog is shown.
			var filteredPersons = persons.ToArray();
			Persons.AddRange(filteredPersons);
		}
		catch (Exception exception)
		{
			WindowService.Current.ShowErrorDialog(exception);
		}
	}

	private IEnumerable<Guid> GetMappedPersonIds()
	{
		// Same rule as the migration model: ids linked to other records are excluded, and this
		// record's own link is kept selectable.
		var query = DbContext.Personen
			.Where(persoon => persoon.CrmPersonId != null && persoon.CrmPersonId != Guid.Empty);

		if (_persoon.CrmPersonId.HasValue && _persoon.CrmPersonId.Value != Guid.Empty)
		{
			query = query.Where(persoon => persoon.CrmPersonId != _persoon.CrmPersonId!.Value);
		}

		return query.Select(persoon => persoon.CrmPersonId!.Value).ToArray();
	}

	protected override bool CanConfirm()
	{
		return SelectedPerson is not null;
	}

	private void SelectContactDialogViewModel_PropertyChanged(object? sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
	{
		switch (eventArgs.PropertyName)
		{
			case nameof(SearchCriteria):
			case nameof(IsActief):
				// Any other property change, such as SelectedPerson, does not refilter the list.
				FilterPersons();
				break;
		}
	}
}
