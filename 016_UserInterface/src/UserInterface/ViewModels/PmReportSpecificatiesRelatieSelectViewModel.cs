/*
 * Dialog for picking relations whose grondslagen are copied to, or imported from, in single-select
 * or multi-select mode. ZoekRelaties narrows the caller's relation list whenever the search text,
 * customer group or legal form changes. Each new FilteredRelaties list gets this view model
 * subscribed to its items' PropertyChanged, so ticking items updates the select-all state. Single
 * mode confirms on a CurrentRelatie and has a SelectCommand; multi mode confirms once any filtered
 * relation is ticked. The group and legal-form lists are read lazily from DbContext.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class PmReportSpecificatiesRelatieSelectViewModel : DialogViewModel
	{
		#region Private fields

		private string zoektekst = "";
		private Relatie currentRelatie;
		private Klantgroep klantgroep;
		private Rechtsvorm rechtsvorm;
		private List<Relatie> relaties;
		private List<Relatie> filteredRelaties;
		private List<Klantgroep> klantgroepen;
		private List<Rechtsvorm> rechtsvormen;

		#endregion Private fields

		#region Public properties

		/// <summary>
		/// Chooses between one CurrentRelatie and ticking items through IsSelected; CreateCommands
		/// and CanConfirm branch on it.
		/// </summary>
		public bool IsMultiSelect { get; set; }

		public Relatie CurrentRelatie
		{
			get { return currentRelatie; }
			set
			{
				currentRelatie = value;
				RaisePropertyChanged();
			}
		}

		public bool IsAlleRelatiesSelected
		{
			get
			{
				// A missing or empty list reports false, so the select-all box is unchecked
				// instead of reporting All() over no items as true.
				if (FilteredRelaties == null || FilteredRelaties.Count == 0)
				{
					return false;
				}

				return FilteredRelaties.All(e => e.IsSelected);
			}
			set
			{
				// Ticks or unticks only the relations currently shown; relations hidden by the
				// filter keep their state.
				FilteredRelaties.ForEach(e => e.IsSelected = value);
				RaisePropertyChanged(nameof(IsAlleRelatiesSelected));
			}
		}

		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				if (value == zoektekst)
				{
					return;
				}

				zoektekst = value;
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged();
			}
		}

		public Klantgroep Klantgroep
		{
			get { return klantgroep; }
			set
			{
				if (value == klantgroep)
				{
					return;
				}

				klantgroep = value;
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged();
			}
		}

		public Rechtsvorm Rechtsvorm
		{
			get { return rechtsvorm; }
			set
			{
				if (value == rechtsvorm)
				{
					return;
				}

				rechtsvorm = value;
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged();
			}
		}

		public List<Relatie> FilteredRelaties
		{
			get { return filteredRelaties; }
			set
			{
				// ZoekRelaties returns the same Relatie instances in each new list. Unsubscribing
				// the old items first stops relations that drop out of the filter from still
				// driving this view model, and keeps relations that reappear from being subscribed
				// twice.
				if (filteredRelaties != null)
				{
					filteredRelaties.ForEach(f => f.PropertyChanged -= OnFilteredRelatiePropertyChanged);
				}

				filteredRelaties = value;

				if (filteredRelaties != null)
				{
					filteredRelaties.ForEach(f => f.PropertyChanged += OnFilteredRelatiePropertyChanged);
				}

				// IsAlleRelatiesSelected depends on the new list, so its change is raised as well.
				RaisePropertyChanged(nameof(IsAlleRelatiesSelected));
				RaisePropertyChanged();
			}
		}

		private void OnFilteredRelatiePropertyChanged(object sender, PropertyChangedEventArgs e)
		{
			if (!(sender is Relatie relatie))
			{
				return;
			}

			// Ticking or unticking any shown relation clears CurrentRelatie and refreshes the
			// select-all state.
			if (e.PropertyName == nameof(Relatie.IsSelected))
			{
				CurrentRelatie = null;
				RaisePropertyChanged(nameof(IsAlleRelatiesSelected));
			}
		}

		public List<Klantgroep> Klantgroepen
		{
			get
			{
				// Loaded once on first read, untracked and ordered by Naam; later reads reuse the
				// cached list.
				if (klantgroepen == null)
				{
					klantgroepen = DbContext
						.Klantgroepen
						.AsNoTracking()
						.OrderBy(k => k.Naam)
						.ToList();
				}
				return klantgroepen;
			}
			set
			{
				klantgroepen = value;
				RaisePropertyChanged();
			}
		}

		public List<Rechtsvorm> Rechtsvormen
		{
			get
			{
				if (rechtsvormen == null)
				{
					rechtsvormen = DbContext
						.Rechtsvormen
						.AsNoTracking()
						.OrderBy(r => r.Naam)
						.ToList();
				}
				return rechtsvormen;
			}
			set
			{
				rechtsvormen = value;
				RaisePropertyChanged();
			}
		}
		#endregion Public properties

		#region Commands

		public ICommand SelectCommand { get; private set; }

		#endregion Commands

		#region Constructor

		private PmReportSpecificatiesRelatieSelectViewModel() : base()
		{
			IsReadOnly = true;
			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		}

		public PmReportSpecificatiesRelatieSelectViewModel(List<Relatie> relaties, bool isMultiSelect) : this()
		{
			WindowTitle = isMultiSelect ? "Selecteer de relaties waar naartoe u de grondslagen wilt kopiëren" :  "Selecteer de relatie waar vandaan u de grondslagen wilt importeren";

			this.relaties = relaties;
			IsMultiSelect = isMultiSelect;
		}

		#endregion Constructor

		#region Load

		protected override void LoadReadOnlyData()
		{
			// Without a DbContext no list is built, and FilteredRelaties stays null.
			if (DbContext == null)
			{
				return;
			}
			FilteredRelaties = ZoekRelaties();
		}
		#endregion Load

		#region Create commands

		protected override void CreateCommands()
		{
			if (!IsMultiSelect)
			{
				// In multi-select mode SelectCommand stays null. Executing it needs a non-null
				// parameter as well as a CurrentRelatie.
				SelectCommand = new RelayCommand(param => Confirm(), param => param != null && CanConfirm());
			}
		}

		#endregion Create commands

		#region Methods

		private List<Relatie> ZoekRelaties()
		{
			// The IDs are read once per call rather than once per relation; a null group or legal
			// form switches that filter off.
			int? klantgroepID = Klantgroep?.ID;
			int? rechtsvormID = Rechtsvorm?.ID;

			return relaties.Where(r =>
			{
				// For example, with group 3 chosen, a relation whose Klant has KlantgroepID 5 is
				// dropped before the text is checked.
				if (klantgroepID != null && r.Klant.KlantgroepID != klantgroepID)
				{
					return false;
				}
				if (rechtsvormID != null && r.Klant.RechtsvormID != rechtsvormID)
				{
					return false;
				}
				// The text must appear in Naam or Zoekcode, ignoring case, and empty text accepts
				// every relation. No sort is applied, so results keep the caller's order.
				if (!String.IsNullOrEmpty(Zoektekst)
					&& !((!String.IsNullOrEmpty(r.Naam) && r.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
						|| (!String.IsNullOrEmpty(r.Zoekcode) && r.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))))
				{
					return false;
				}
				return true;
			}).ToList();
		}
		#endregion Methods

		#region Confirm

		protected override bool CanConfirm()
		{
			if (!IsMultiSelect)
			{
				return currentRelatie != null;
			}
			else 
			{
				if (this.FilteredRelaties != null)
				{
					// At least one ticked relation is needed among those currently filtered;
					// ticked relations hidden by the filter don't count.
					if (this.FilteredRelaties.Count(r => r.IsSelected) > 0)
					{
						return true;
					}
				}
			}
			return false;
		}

		#endregion Confirm
	}
}
