/*
 * Lets the user pick an invoice template in a read-only dialog, searching by name and switching
 * between active and inactive templates. Its own PropertyChanged handler chains the steps:
 * changing IsActief reloads Sjablonen from the database, and a new Sjablonen list or a new
 * Zoektekst refills FilteredSjablonen. Confirming requires a selected template, which callers read
 * from CurrentSjabloon.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class FactuursjabloonSelectViewModel : DialogViewModel
	{
		/// <summary>
		/// Null with the parameterless constructor, so no template is preselected.
		/// </summary>
		private readonly int? _selectedFactuursjabloonId;

		public FactuursjabloonSelectViewModel()
		{
			this.PropertyChanged += FactuursjabloonSelectViewModel_PropertyChanged;
			this.WindowTitle = "Selecteer een factuursjabloon";
			this.IsReadOnly = true;
			this.InitialWidth = 500;
			this.InitialHeight = 700;
			this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		}

		public FactuursjabloonSelectViewModel(int selectedFactuursjabloonId)
			: this()
		{
			this._selectedFactuursjabloonId = selectedFactuursjabloonId;
		}

		public ObservableCollection<Factuursjabloon> FilteredSjablonen { get; } = new ObservableCollection<Factuursjabloon>();

		private Factuursjabloon _currentSjabloon;
		public Factuursjabloon CurrentSjabloon
		{
			get => this._currentSjabloon;
			set
			{
				this.SetProperty(ref this._currentSjabloon,
					value);
			}
		}
		
		private string _zoektekst = "";
		public string Zoektekst
		{
			get => this._zoektekst;
			set => this.SetProperty(ref this._zoektekst,
				value);
		}

		/// <summary>
		/// Starts true, so only active templates are listed at first.
		/// </summary>
		private bool _isActief = true;
		public bool IsActief
		{
			get => this._isActief;
			set => this.SetProperty(ref this._isActief,
				value);
		}

		private List<Factuursjabloon> _sjablonen;
		public List<Factuursjabloon> Sjablonen
		{
			get => this._sjablonen;
			set => this.SetProperty(ref this._sjablonen,
				value);
		}

		protected override void LoadReadOnlyData()
		{
			LoadFactuursjablonen();

			// Loading assigns Sjablonen, and through the PropertyChanged handler this has already
			// refilled FilteredSjablonen, so the preselected ID is looked up among the filtered
			// templates.
			if (this._selectedFactuursjabloonId != null)
			{
				this.CurrentSjabloon = this.FilteredSjablonen.FirstOrDefault(factuursjabloon => factuursjabloon.ID == this._selectedFactuursjabloonId);
			}
		}

		private void LoadFactuursjablonen()
		{
			this.Sjablonen = this.DbContext.Factuursjablonen.Where(factuursjabloon => factuursjabloon.IsActief == this.IsActief).OrderBy(factuursjabloon => factuursjabloon.Naam).ToList();
		}

		private void FilterFactuursjablonen()
		{
			// The selection is kept by ID across refilters; if it no longer passes the filter,
			// CurrentSjabloon becomes null and confirming is disabled.
			var selectedFactuursjabloonId = this.CurrentSjabloon?.ID;

			this.FilteredSjablonen.RemoveAll();
			// An empty search text keeps every template; otherwise the name must contain it,
			// ignoring case, so "abo" matches "Abonnement".
			var filteredSjablonen = this.Sjablonen.Where(factuurSjabloon => string.IsNullOrEmpty(this.Zoektekst) || factuurSjabloon.Naam.Contains(this.Zoektekst, System.StringComparison.OrdinalIgnoreCase))
				.ToList();
			this.FilteredSjablonen.AddRange(filteredSjablonen);
			this.CurrentSjabloon = this.FilteredSjablonen.FirstOrDefault(factuursjabloon => factuursjabloon.ID == selectedFactuursjabloonId);
		}

		protected override bool CanConfirm()
		{
			return this.CurrentSjabloon != null;
		}

		private void FactuursjabloonSelectViewModel_PropertyChanged(object sender,
			PropertyChangedEventArgs eventArgs)
		{
			switch (eventArgs.PropertyName)
			{
				case "Sjablonen":
				case "Zoektekst":
					this.FilterFactuursjablonen();
					break;
				case "IsActief":
					LoadFactuursjablonen();
					break;
			}
		}
	}
}
