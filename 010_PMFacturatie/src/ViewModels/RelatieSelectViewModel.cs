/*
 * Lets the user pick one relatie from a list passed in by the caller, narrowed by a search text.
 * The full list is kept unchanged, and each change of Zoektekst, as well as LoadData, rebuilds
 * FilteredRelaties from it. Confirming is only possible once CurrentRelatie is set.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
	public class RelatieSelectViewModel : DialogViewModel
	{
		private Relatie currentRelatie;
		public Relatie CurrentRelatie
		{
			get { return currentRelatie; }
			set
			{
				currentRelatie = value;
				RaisePropertyChanged("CurrentRelatie");
			}
		}

		private string zoektekst = "";
		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				// Returning early on an unchanged value skips the refilter and the change
				// notification.
				if (value == zoektekst)
					return;
				zoektekst = value;
				// The filtered list is rebuilt before Zoektekst itself is announced as changed.
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged("Zoektekst");
			}
		}

		private List<Relatie> relaties;
		private List<Relatie> filteredRelaties;
		public List<Relatie> FilteredRelaties
		{
			get { return filteredRelaties; }
			set
			{
				filteredRelaties = value;
				RaisePropertyChanged("FilteredRelaties");
			}
		}

		public RelatieSelectViewModel(List<Relatie> relaties)
		{
			WindowTitle = "Selecteer een relatie";
			IsReadOnly = true;

			InitialWidth = 600;
			InitialHeight = 500;

			Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";

			this.relaties = relaties;
		}

		/// <summary>
		/// The first filtering happens here, before the base LoadData runs.
		/// </summary>
		protected override void LoadData()
		{
			FilteredRelaties = ZoekRelaties();

			base.LoadData();
		}

		private List<Relatie> ZoekRelaties()
		{
			// With empty search text every relatie is kept. Otherwise a relatie is kept when its
			// Klantnummer starts with the text, or when it has a Naam that contains it or a
			// Zoekcode that starts with it. Zoekcode is only checked when Naam is filled. For
			// "ab": Naam "Jansen" with Zoekcode "ABC" is kept, but an empty Naam with Zoekcode
			// "ABC" and Klantnummer "123" is dropped.
			return relaties.Where(r =>
			{
				if (!string.IsNullOrEmpty(Zoektekst))
				{
					if ((string.IsNullOrEmpty(r.Naam) || (!r.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase) && !r.Zoekcode.StartsWith(Zoektekst, StringComparison.OrdinalIgnoreCase)))
						&& !r.Klant.Klantnummer.StartsWith(Zoektekst, StringComparison.OrdinalIgnoreCase)) 
					{
						return false;
					}
				}
				return true;
			}).ToList();
		}

		protected override bool CanConfirm()
		{
			return CurrentRelatie != null;
		}
	}
}
