/*
 * Backs a search dialog over a list of Subcode objects supplied by the caller; nothing is read
 * from a database here. OnLoaded fills FilteredSubcodes once, and each change of Zoektekst
 * refilters the same list in memory. CanConfirm requires CurrentSubcode to be set.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Linq;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class SubcodeSelectViewModel : DialogViewModel
    {
        private string zoektekst = "";

        private Subcode currentSubcode;

        public Subcode CurrentSubcode
        {
            get { return currentSubcode; }
            set
            {
                currentSubcode = value;
                RaisePropertyChanged("CurrentSubcode");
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
                FilteredSubcodes = ZoekSubcodes();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private List<Subcode> subcodes, filteredSubcodes;

        public List<Subcode> FilteredSubcodes
        {
            get { return filteredSubcodes; }
            set
            {
                filteredSubcodes = value;
                RaisePropertyChanged("FilteredSubcodes");
            }
        }

        public SubcodeSelectViewModel(List<Subcode> subcodes)
        {
            WindowTitle = "Selecteer een subcode";
            IsReadOnly = true;
            InitialWidth = 800;
            InitialHeight = 700;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";

            // The caller's list is kept as given; this class only filters it and never adds or
            // removes items.
            this.subcodes = subcodes;
        }

        protected override void OnLoaded()
        {
            // Zoektekst starts empty, so this first fill holds every subcode.
            FilteredSubcodes = ZoekSubcodes();
        }

        /// <summary>
        /// A subcode is kept when its Code, its PmOmschrijving, or the Nummer or Omschrijving of
        /// any of its Grootboekrekeningen contains the text, ignoring case; null collections and
        /// empty fields never match. Example: "4000" keeps a subcode that has a Grootboekrekening
        /// with Nummer "40001".
        /// </summary>
        private List<Subcode> ZoekSubcodes()
        {
            return subcodes.Where(s =>
            {
                if (!string.IsNullOrEmpty(Zoektekst))
                {
                    if (string.IsNullOrEmpty(s.Code) || !s.Code.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                    {
                        if (string.IsNullOrEmpty(s.PmOmschrijving) || !s.PmOmschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                        {
                            if (s.Grootboekrekeningen is null || !s.Grootboekrekeningen.Any(g => 
                                (!string.IsNullOrEmpty(g.Nummer) && g.Nummer.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase)) 
                                || 
                                (!string.IsNullOrEmpty(g.Omschrijving) && g.Omschrijving.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))))
                            {
                                return false;
                            }
                        }
                    }
                }
                return true;
            }).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentSubcode != null;
        }
    }
}
