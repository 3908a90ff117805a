/*
 * Backs a read-only dialog for choosing an SBI code. The user either walks a cascade of group,
 * category, subcategory and code, or picks from a flat list of leaf codes filtered by search text.
 * Each cascade setter clears the levels below it. Choosing a search result runs SelectSbiCode,
 * which fills the cascade from the prefixes of the chosen code, while isSynchronizingZoekCode
 * stops those setters from wiping the search state. OnLoaded preselects the requested code and
 * fills the search list, and only a code without children can be confirmed.
 */
using System.Collections.Generic;
using System.Linq;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;
using BusinessLogic;

namespace UserInterface.ViewModels
{
	public class SbiCodeSelectViewModel : DialogViewModel
	{
		#region filters

		#region public string Zoektekst

		/// <summary>
		/// True only while the CurrentZoekCode setter fills the cascade. Without it, each cascade
		/// setter would null CurrentZoekCode and Zoektekst, discarding the search pick that is
		/// being applied.
		/// </summary>
		private bool isSynchronizingZoekCode;
		private string zoektekst;

		public string Zoektekst
		{
			get => zoektekst;
			set
			{
				if (value == zoektekst) return;

				zoektekst = value;

				FilteredCodes = ZoekCodes();

				RaisePropertyChanged(nameof(Zoektekst));
			}
		}

		#endregion public string Zoektekst

		#endregion filters

		#region selectors

		#region public SbiCodeGroep CurrentGroep

		/// <summary>
		/// ID of the code to preselect in OnLoaded. Zero or less means no preselection.
		/// </summary>
		private int sbiCodeID;
		private SbiCodeGroep currentGroep;

		public SbiCodeGroep CurrentGroep
		{
			get => currentGroep;

		    set
			{
				currentGroep = value;

				if (!isSynchronizingZoekCode)
				{
					// A manual pick in the cascade discards the search. Setting Zoektekst to null
					// refills FilteredCodes with every leaf code.
					Zoektekst = null;
					CurrentZoekCode = null;
				}

				// A new group invalidates the lower levels. Clearing CurrentSubcategorie also
				// clears CurrentCode.
				CurrentCategorie = null;
				CurrentSubcategorie = null;

				if (currentGroep != null)
				{
					// Categories are the root codes whose GroepID matches the chosen group. A null
					// group leaves no categories.
					Categorieen = rootCodes.Where(s => s.GroepID == currentGroep.ID).ToList();
				}
				else
				{
					Categorieen = null;
				}

                RaisePropertyChanged(nameof(CurrentGroep));
			}
		}

		#endregion public SbiCodeGroep CurrentGroep

		#region public SbiCode CurrentCategorie

		private SbiCode currentCategorie;

		public SbiCode CurrentCategorie
		{
			get => currentCategorie;
		    set
			{
				currentCategorie = value;

				if (!isSynchronizingZoekCode)
				{
					Zoektekst = null;
					CurrentZoekCode = null;
				}

				// Cascades downward: clearing the subcategory also clears CurrentCode.
				CurrentSubcategorie = null;

                RaisePropertyChanged(nameof(CurrentCategorie));
			}
		}

		#endregion public SbiCode CurrentCategorie

		#region public SbiCode CurrentSubcategorie

		private SbiCode currentSubcategorie;

		public SbiCode CurrentSubcategorie
		{
			get => currentSubcategorie;
		    set
			{
				currentSubcategorie = value;

				if (!isSynchronizingZoekCode)
				{
					Zoektekst = null;
					CurrentZoekCode = null;
				}

				CurrentCode = null;

                RaisePropertyChanged(nameof(CurrentSubcategorie));
			}
		}

		#endregion public SbiCode CurrentSubcategorie

		#region public SbiCode CurrentCode

		private SbiCode currentCode;

		public SbiCode CurrentCode
		{
			get => currentCode;

		    set
			{
				currentCode = value;

				if (!isSynchronizingZoekCode)
				{
					Zoektekst = null;
					CurrentZoekCode = null;
				}

                RaisePropertyChanged(nameof(CurrentCode));
			}
		}

		#endregion public SbiCode CurrentCode

		#region public SbiCode CurrentZoekCode

		private SbiCode currentZoekCode;

		public SbiCode CurrentZoekCode
		{
			get => currentZoekCode;

		    set
			{
				currentZoekCode = value;

				// The flag is set only around SelectSbiCode, so cascade changes the user makes
				// later clear the search selection again.
				isSynchronizingZoekCode = true;
				SelectSbiCode(currentZoekCode);
				isSynchronizingZoekCode = false;

                RaisePropertyChanged(nameof(CurrentZoekCode));
			}
		}

		#endregion public SbiCode CurrentZoekCode

		#endregion selectors

		#region public List<SbiCodeGroep> Groepen

		private List<SbiCodeGroep> groepen;

		public List<SbiCodeGroep> Groepen
		{
			get => groepen;
		    set
			{
				groepen = value;
                RaisePropertyChanged(nameof(Groepen));
			}
		}

		#endregion public List<SbiCodeGroep> Groepen

		#region public List<SbiCode> Categorieen

		private List<SbiCode> categorieen;

		public List<SbiCode> Categorieen
		{
			get => categorieen;
		    set
			{
				categorieen = value;
                RaisePropertyChanged(nameof(Categorieen));
			}
		}

		#endregion public List<SbiCode> Categorieen

		#region public List<SbiCode> FilteredCodes

		private List<SbiCode> filteredCodes;

		public List<SbiCode> FilteredCodes
		{
			get => filteredCodes;
		    set
			{
				filteredCodes = value;
                RaisePropertyChanged(nameof(FilteredCodes));
			}
		}

		#endregion public List<SbiCode> FilteredCodes

		#region public SbiCodeSelectViewModel()

		public SbiCodeSelectViewModel(int sbiCodeID) : base()
		{
			WindowTitle = "Selecteer een SBI code";
			IsReadOnly = true;

			InitialWidth = 700;
			InitialHeight = 700;

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";

			this.sbiCodeID = sbiCodeID;
		}

		#endregion public SbiCodeSelectViewModel()

		#region protected override void LoadReadOnlyData()

		private List<SbiCode> rootCodes;
		private List<SbiCode> leafCodes;

		protected override void LoadReadOnlyData()
		{
			// rootCodes feed Categorieen and the prefix lookup in SelectSbiCode, while leafCodes
			// feed the search list.
			var service = new SbiCodeService(DbContext);
			Groepen = service.GetCodeGroepen();
			rootCodes = service.GetRootCodes();
			leafCodes = service.GetLeafCodes();
		}

		#endregion protected override void LoadReadOnlyData()

		#region protected override void OnLoaded()

		protected override void OnLoaded()
        {
			if (sbiCodeID > 0)
			{
				// Searches the Descendants of every root code for the stored ID. SingleOrDefault
				// throws if the ID occurs more than once.
				var code = rootCodes
					.SelectMany(c => c.Descendants)
					.ToList()
					.SingleOrDefault(c => c.ID == sbiCodeID);

				if (code != null)
				{
					SelectSbiCode(code);
				}
			}

			// Runs after the preselection. With Zoektekst still null, every leaf code is listed.
			FilteredCodes = ZoekCodes();
		}

		#endregion protected override void OnLoaded()

		#region private void SelectSbiCode()

		/// <summary>
		/// Expects the code's first two characters to match a root code and its first three
		/// characters to match a child of that root. For code "01131", the category is "01" and the
		/// subcategory is "011". The order matters, because each setter clears the levels below it:
		/// assigning the code before its subcategory would null the code again.
		/// </summary>
		private void SelectSbiCode(SbiCode sbiCode)
		{
			if (sbiCode == null) return;

			var categorie = rootCodes.SingleOrDefault(c => c.Code == sbiCode.Code.Substring(0, 2));
			CurrentGroep = Groepen.SingleOrDefault(g => g.ID == categorie.GroepID);
			CurrentCategorie = categorie;
			CurrentSubcategorie = CurrentCategorie.Children.SingleOrDefault(c => c.Code == sbiCode.Code.Substring(0, 3));
			CurrentCode = sbiCode;
		}

		#endregion private void SelectSbiCode()

		#region private List<SbiCode> ZoekCodes()

		private List<SbiCode> ZoekCodes()
		{
			// The search text must be a prefix of Code, or a case-insensitive substring of Naam.
			// For example, "01" matches codes beginning with 01 and names containing "01".
			return leafCodes
				.Where(c => (
					string.IsNullOrEmpty(Zoektekst) ||
					(!string.IsNullOrEmpty(c.Code) && c.Code.StartsWith(Zoektekst, System.StringComparison.OrdinalIgnoreCase)) ||
					(!string.IsNullOrEmpty(c.Naam) && c.Naam.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase))
				))
				.ToList();
		}

        #endregion private List<SbiCode> ZoekCodes()

        #region protected override bool CanConfirm()

        protected override bool CanConfirm()
        {
            // Only a leaf code can be confirmed; a group-level or category-level code with
            // children cannot.
            return CurrentCode != null && !CurrentCode.HasChildren;
        }

        #endregion protected override bool CanConfirm()
    }
}
