/*
 * Backs a read-only dialog for picking one relation. LoadReadOnlyData loads the relations of the
 * current RelatieType from the database into the private relaties list. Typing search text then
 * filters that in-memory list by name or search code, without another query. Changing RelatieType
 * reloads the list. The constructors decide which type and which selector panels are shown, and
 * confirming requires a selected relation.
 */
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
	public class RelatieSelectViewModel : DialogViewModel
	{
		#region public Relatie CurrentRelatie

		private Relatie currentRelatie;

		public Relatie CurrentRelatie
		{
			get => currentRelatie;
		    set
			{
				currentRelatie = value;
                RaisePropertyChanged(nameof(CurrentRelatie));
			}
		}

		#endregion public Relatie CurrentRelatie

		#region public bool ShowRelatieTypeSelectors

		private bool showRelatieTypeSelectors;

		public bool ShowRelatieTypeSelectors
		{
			get => showRelatieTypeSelectors;
		    set
			{
				showRelatieTypeSelectors = value;
                RaisePropertyChanged(nameof(ShowRelatieTypeSelectors));
			}
		}

		#endregion public bool ShowRelatieTypeSelectors

		#region public bool ShowInstantieTypeSelectors

		private bool showInstantieTypeSelectors;

		public bool ShowInstantieTypeSelectors
		{
			get => showInstantieTypeSelectors;
		    set
			{
				showInstantieTypeSelectors = value;
                RaisePropertyChanged(nameof(ShowInstantieTypeSelectors));
			}
		}

		#endregion public bool ShowInstantieTypeSelectors

		#region public RelatieType RelatieType

		private RelatieType relatieType;

		public RelatieType RelatieType
		{
			get => relatieType;
		    set
			{
				// Setting the same type again returns early, which avoids a database reload.
				if (value == relatieType) return;

				// The field must be assigned before LoadReadOnlyData, because that method builds
				// its filter from RelatieType.
				relatieType = value;

				LoadReadOnlyData();

                RaisePropertyChanged(nameof(RelatieType));
			}
		}

		#endregion public RelatieType RelatieType

		#region public string Zoektekst

		private string zoektekst = "";

		public string Zoektekst
		{
			get => zoektekst;
		    set
			{
				if (value == zoektekst) return;

				zoektekst = value;

				// Refilters the list already loaded rather than querying the database.
				FilteredRelaties = ZoekRelaties();
                RaisePropertyChanged(nameof(Zoektekst));
			}
		}

		#endregion public string Zoektekst

		#region public List<Relatie> FilteredRelaties

		public List<Relatie> FilteredRelaties
		{
			get => filteredRelaties;
		    set
			{
				filteredRelaties = value;
                RaisePropertyChanged(nameof(FilteredRelaties));
			}
		}

		#endregion public List<Relatie> FilteredRelaties

		#region private RelatieSelectViewModel()

		public RelatieSelectViewModel()
		{
			WindowTitle = "Selecteer een relatie";
			IsReadOnly = true;

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		}

		#endregion private RelatieSelectViewModel()

		#region public RelatieSelectViewModel(RelatieFilterType filterType)

		/// <summary>
		/// For Overheidsinstanties the type is switched to Overheidsinstelling, which triggers a
		/// load. Other filter types keep the default RelatieType.
		/// </summary>
		public RelatieSelectViewModel(RelatieFilterType filterType) : this()
		{
			SetFilterState(filterType);

			if (filterType == RelatieFilterType.Overheidsinstanties)
			{
				RelatieType = RelatieType.Overheidsinstelling;
			}
		}

		#endregion public RelatieSelectViewModel()

		#region public RelatieSelectViewModel(RelatieType relatieType)

		/// <summary>
		/// Sets the type first. SetFilterState(None) then turns ShowRelatieTypeSelectors on, and
		/// the next line turns it off again, so both selector panels end up hidden and the type
		/// stays fixed.
		/// </summary>
		public RelatieSelectViewModel(RelatieType relatieType) : this()
		{
			RelatieType = relatieType;

			SetFilterState(RelatieFilterType.None);
			ShowRelatieTypeSelectors = false;
		}

		#endregion public RelatieSelectViewModel()

		#region protected override void LoadReadOnlyData()

		private List<Relatie> relaties;
		private List<Relatie> filteredRelaties;

		protected override void LoadReadOnlyData()
		{
			// Skips loading while there is no DbContext, leaving relaties unchanged.
			if (DbContext == null) return;

			// AsNoTracking loads read-only entities. The Zoekcode ordering here carries through to
			// every filtered list.
			relaties = DbContext.Relaties.AsNoTracking()
				.Where(RelatieService.CreateRelatieTypeFilter(RelatieType, true))
				.Include(r => r.RelatieAdressen.Select(ra => ra.Adres.Land))
				.OrderBy(r => r.Zoekcode)
				.ToList();

			FilteredRelaties = ZoekRelaties();
		}

		#endregion protected override void LoadReadOnlyData()

		#region private List<Relatie> ZoekRelaties()

		private List<Relatie> ZoekRelaties()
		{
			// Matches are case-insensitive ordinal substrings of Naam or Zoekcode, and null or
			// empty values are skipped. For example, "jan" matches Naam "Jansen".
			return relaties
				.Where(r => (
					string.IsNullOrEmpty(Zoektekst) ||
					(!string.IsNullOrEmpty(r.Naam) && r.Naam.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase)) ||
					(!string.IsNullOrEmpty(r.Zoekcode) && r.Zoekcode.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase))
				))
				.ToList();
		}

		#endregion private List<Relatie> ZoekRelaties()

		#region private void SetFilterState()

		private void SetFilterState(RelatieFilterType filterType)
		{
			// None shows only the relation type selectors, Overheidsinstanties shows only the
			// instantie selectors, and All shows both. Any other value hides both.
			ShowRelatieTypeSelectors = filterType == RelatieFilterType.None || filterType == RelatieFilterType.All;
			ShowInstantieTypeSelectors = filterType == RelatieFilterType.Overheidsinstanties || filterType == RelatieFilterType.All;
		}

        #endregion private void SetFilterState()

        #region protected override bool CanConfirm()

        protected override bool CanConfirm()
        {
            // Confirm stays disabled until a relation is selected.
            return CurrentRelatie != null;
        }

        #endregion protected override bool CanConfirm()
    }
}
