/*
 * Lets the user pick a work code group from a list filtered by name. LoadReadOnlyData reads all
 * groups once, ordered by Naam, and each later search filters that in-memory list, so typing does
 * not query the database again. Confirming needs a CurrentWerkcodegroep.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using BRANODEX;

namespace PM_Facturatie.ViewModels
{
	/// <summary>
	/// Werkcodegroep Select View Model class.
	/// </summary>
	public class WerkcodegroepSelectViewModel : DialogViewModel
	{
		#region Fields

		/// <summary>
		/// Starts empty rather than null so the first filter returns every group.
		/// </summary>
		private string zoektekst = "";

		private Werkcodegroep currentWerkcodegroep;
		private List<Werkcodegroep> werkcodegroepen;
		private List<Werkcodegroep> filteredWerkcodegroepen;

		#endregion // Fields

		#region Properties

		/// <summary>
		/// Current werkcodegroep of dit view model.
		/// </summary>
		public Werkcodegroep CurrentWerkcodegroep
		{
			get { return currentWerkcodegroep; }
			set
			{
				// Not cleared when the filter changes, so a selection can remain set while a
				// search hides it from FilteredWerkcodegroepen.
				currentWerkcodegroep = value;
				this.RaisePropertyChanged("CurrentWerkcodegroep");
			}
		}

		/// <summary>
		/// Zoektekst for filtering in the list of werkcodegroepen.
		/// </summary>
		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				if (value != zoektekst)
				{
					zoektekst = value;
					// Recomputes the filtered list before raising Zoektekst and needs
					// werkcodegroepen to be loaded already; setting the text before
					// LoadReadOnlyData would pass null to Where and throw.
					this.FilteredWerkcodegroepen = ZoekWerkcodegroepen();
					this.RaisePropertyChanged("Zoektekst");
				}
			}
		}

		/// <summary>
		/// List of filtered werkcodegroepen.
		/// </summary>
		public List<Werkcodegroep> FilteredWerkcodegroepen
		{
			get { return filteredWerkcodegroepen; }
			set
			{
				filteredWerkcodegroepen = value; this.RaisePropertyChanged("FilteredWerkcodegroepen");
			}
		}

		#endregion // Properties

		#region Construction

		/// <summary>
		/// Constructs a new instance of this class.
		/// </summary>
		public WerkcodegroepSelectViewModel()
		{
			WindowTitle = "Selecteer een werkcodegroep";
			IsReadOnly = true;
			InitialWidth = 450;
			InitialHeight = 500;
			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		}

		#endregion

		#region Loading

		/// <inheritdoc />
		protected override void LoadReadOnlyData()
		{
			this.werkcodegroepen = DbContext.Werkcodegroepen.OrderBy(e => e.Naam).ToList();
			this.FilteredWerkcodegroepen = ZoekWerkcodegroepen();
		}

		private List<Werkcodegroep> ZoekWerkcodegroepen()
		{
			// An empty search keeps all groups; otherwise groups with an empty Naam are dropped
			// and the rest match case-insensitively anywhere in the name, e.g. "ond" matches
			// "Onderhoud".
			var filteredList = this.werkcodegroepen.Where(e =>
				string.IsNullOrEmpty(Zoektekst) ||
				(
					!string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)
				)
			);
			return filteredList.ToList();
		}

		#endregion

		#region Confirm

		/// <inheritdoc />
		protected override bool CanConfirm()
		{
			return this.CurrentWerkcodegroep != null;
		}

		#endregion
	}
}
