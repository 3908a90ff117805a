/*
 * Shows a fixed list of relations from one customer group in a read-only dialog and lets the user
 * pick one of them. The constructor stores the list and builds the title from the first entry's
 * group. OnLoaded and every change of Zoektekst rebuild FilteredRelaties from that stored list
 * through ZoekRelaties. Confirming needs a CurrentRelatie.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class GroepsklantSelectViewModel : DialogViewModel
    {
		#region Private fields

		/// <summary>
		/// Full list passed in by the caller; filtering never changes it and only builds new lists
		/// for FilteredRelaties.
		/// </summary>
		private List<Relatie> groepsklanten;
		private string zoektekst = "";
		private Relatie currentRelatie;
		private List<Relatie> filteredRelaties;

		#endregion Private fields

		#region Public properties

		public Relatie CurrentRelatie
		{
			get { return currentRelatie; }

			set
			{
				currentRelatie = value;
				RaisePropertyChanged();
			}
		}

		public string Zoektekst
		{
			get { return zoektekst; }
			set
			{
				// Skipping an unchanged value avoids rebuilding and re-sorting the list on a
				// redundant binding update.
				if (value == zoektekst)
				{
					return;
				}

				zoektekst = value;
				FilteredRelaties = ZoekRelaties();
				RaisePropertyChanged();
			}
		}

		public List<Relatie> FilteredRelaties
		{
			get { return filteredRelaties; }

			set
			{
				filteredRelaties = value;
				RaisePropertyChanged();
			}
		}

		#endregion Public properties

		#region Constructor

		public GroepsklantSelectViewModel(List<Relatie> groepsklanten)
        {   
            // First() throws on an empty list, so the caller must pass at least one relation.
            WindowTitle = String.Format("Overige klanten binnen de groep {0}", groepsklanten.First().Klant.Klantgroep);

            IsReadOnly = true;
            InitialWidth = 700;
            InitialHeight = 450;

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/ClientGroup48.png";

            this.groepsklanten = groepsklanten;
        }

		#endregion Constructor

        #region Load

        protected override void OnLoaded()
        {
            FilteredRelaties = ZoekRelaties();
        }

        #endregion Load

        #region Methods
        
        private List<Relatie> ZoekRelaties()
        {
            return groepsklanten
                .Where(r =>
                {
                    // A relation passes when the search text is empty, or when its Naam or
                    // Zoekcode contains the text, ignoring case. For example, "ab" keeps a
                    // relation with Zoekcode "XAB1" but drops one whose Naam and Zoekcode are both
                    // empty.
                    if (!String.IsNullOrEmpty(Zoektekst)
                        && !((!String.IsNullOrEmpty(r.Naam) && r.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                            || (!String.IsNullOrEmpty(r.Zoekcode) && r.Zoekcode.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))))
                    {
                        return false;
                    }
                    return true;
                })
                .OrderBy(r => r.Zoekcode)
                .ToList();
        }

		#endregion Methods

		#region Confirm

		protected override bool CanConfirm()
		{
			return currentRelatie != null;
		}

		#endregion Confirm
	}
}
