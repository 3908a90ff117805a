/*
 * Dialog view model that lists portal licensees so the user can pick one to link to a given
 * Entiteit. The list is filled on load and refilled every time Search changes. An empty search
 * reloads all licensees; any other search text goes through the client's search. In both cases,
 * licensee numbers already linked to other entities are filtered out. Confirm is enabled only
 * while a licensee is selected.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;

using BRANODEX.Domain;
using BRANODEX.Online.Portal;
using UserInterface.MVVM;

namespace UserInterface.Online
{
	public class SelectLicenseeDialogViewModel : DialogViewModel
	{
		public ObservableCollection<ILicensee> Licensees { get; } = new ObservableCollection<ILicensee>();
		private readonly Entiteit _entiteit;
		private readonly IPortalClient _client;
		private ILicensee _selectedLicensee;
		private string _search;

		public SelectLicenseeDialogViewModel(Entiteit entiteit, IPortalClient client)
		{
			_entiteit = entiteit ?? throw new ArgumentNullException(nameof(entiteit));
			_client = client ?? throw new ArgumentNullException(nameof(client));

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
			WindowTitle = "Selecteer een BRANODEX Online licentiehouder";
			IsReadOnly = true;

			// Subscribing to its own PropertyChanged makes every change to Search refill the list
			// synchronously.
			PropertyChanged += DialogViewModel_PropertyChanged;
		}

		public ILicensee SelectedLicensee
		{
			get { return _selectedLicensee; }
			set { SetProperty(ref _selectedLicensee, value, nameof(SelectedLicensee)); }
		}

		public string Search
		{
			get { return _search; }
			set { SetProperty(ref _search, value, nameof(Search)); }
		}

		protected override void LoadData()
		{
			LoadLicensees();
			base.LoadData();
		}

		private void LoadLicensees()
		{
			// The list is cleared before the client call, so on an error the error dialog is shown
			// and the list stays empty or partly filled.
			try
			{
				Licensees.Clear();
				var referencedLicenseeNumbers = GetMappedLicenseeNumbers();
				foreach (var licensee in _client.GetLicensees().Where(licensee => !referencedLicenseeNumbers.Contains(licensee.LicenseeNumber)))
				{
					Licensees.Add(licensee);
				}
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
			}
		}

		private void SearchLicensees()
		{
			try
			{
				Licensees.Clear();
				var mappedLicenseeNumbers = GetMappedLicenseeNumbers();
				foreach (var licensee in _client.SearchLicensees(Search).Where(licensee => !mappedLicenseeNumbers.Contains(licensee.LicenseeNumber)))
				{
					Licensees.Add(licensee);
				}
			}
			catch (Exception ex)
			{
				WindowService.Current.ShowErrorDialog(ex);
			}
		}

		protected override bool CanConfirm()
		{
			return SelectedLicensee != null;
		}

		private IEnumerable<string> GetMappedLicenseeNumbers()
		{
			// Excluding _entiteit's own ID keeps its current licensee selectable. ToArray runs the
			// query once instead of on every Contains call. Example: A is linked to L1, B to L2
			// and C has no link; for a dialog opened for A this returns {L2}, so L1 and all
			// unlinked licensees are shown.
			return DbContext.Entiteiten
				.Where(entiteit => entiteit.ID != _entiteit.ID && entiteit.PmOnlineLicenseeNumber != null)
				.Select(entiteit => entiteit.PmOnlineLicenseeNumber)
				.ToArray();
		}

		private void DialogViewModel_PropertyChanged(object? sender, PropertyChangedEventArgs eventArgs)
		{
			// Changes to any other property, including SelectedLicensee, are ignored here.
			if (eventArgs.PropertyName != nameof(Search))
			{
				return;
			}

			if (string.IsNullOrEmpty(Search))
			{
				LoadLicensees();
			}
			else
			{
				SearchLicensees();
			}
		}
	}
}
