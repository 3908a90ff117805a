/*
 * Lets the user pick one department from a searchable list. LoadReadOnlyData reads every Afdeling
 * from the database, sorted by Naam, and then builds FilteredAfdelingen from it. Each change to
 * Zoektekst rebuilds that filtered list from the full list. Confirming is allowed only once
 * CurrentAfdeling is set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class AfdelingSelectViewModel : DialogViewModel
	{
		private Afdeling currentAfdeling;

		private string zoektekst = "";

		private List<Afdeling> afdelingen;

		private List<Afdeling> filteredAfdelingen;

		public Afdeling CurrentAfdeling
		{
			get { return currentAfdeling; }
			set
			{
				currentAfdeling = value;
				RaisePropertyChanged("CurrentAfdeling");
			}
		}

		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				// Assigning the same text again skips the refilter and both notifications.
				if (value != zoektekst)
				{
					zoektekst = value;
					// Filtering reads the full list loaded by LoadReadOnlyData.
					FilteredAfdelingen = ZoekAfdelingen();
					RaisePropertyChanged("Zoektekst");
				}
			}
		}

		public List<Afdeling> FilteredAfdelingen
		{
			get { return filteredAfdelingen; }
			set
			{
				filteredAfdelingen = value;
				RaisePropertyChanged("FilteredAfdelingen");
			}
		}

		public AfdelingSelectViewModel()
		{
			WindowTitle = "Selecteer een afdeling";
			IsReadOnly = true;
			InitialWidth = 400;
			InitialHeight = 700;
			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
		}

		protected override void LoadReadOnlyData()
		{
			afdelingen = DbContext.Afdelingen.OrderBy(a => a.Naam).ToList();
			FilteredAfdelingen = ZoekAfdelingen();
		}

		private List<Afdeling> ZoekAfdelingen()
		{
			// Empty search text keeps every department. Otherwise a name matches if it contains
			// the text, ignoring case, so "kant" matches "Kantoor" and "Bijkantoor". Departments
			// with an empty or null Naam are left out.
			return afdelingen
				.Where(a => string.IsNullOrEmpty(Zoektekst) || (!string.IsNullOrEmpty(a.Naam) && a.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)))
				.ToList();
		}

		protected override bool CanConfirm()
		{
			return CurrentAfdeling != null;
		}
	}
}
