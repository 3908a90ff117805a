/*
 * Lets the user pick a tariefgroep from all KlantTariefgroepen in the database, sorted by name.
 * The full list is read once in LoadReadOnlyData and kept. FilteredTariefgroepen is rebuilt from
 * it on that load and on each change of Zoektekst. Confirming requires a selected
 * CurrentTariefgroep.
 */
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;

namespace PM_Facturatie.ViewModels
{
    public class TariefgroepSelectViewModel : DialogViewModel
    {
        private KlantTariefgroep currentTariefgroep;
        public KlantTariefgroep CurrentTariefgroep
        {
            get { return currentTariefgroep; }
            set
            {
                currentTariefgroep = value;
                RaisePropertyChanged("CurrentTariefgroep");
            }
        }

        private string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                // An unchanged value returns early, so no refilter or notification happens.
                if (value == zoektekst)
                    return;
                zoektekst = value;
                FilteredTariefgroepen = ZoekTariefgroepen();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private List<KlantTariefgroep> tariefgroepen;
        private List<KlantTariefgroep> filteredTariefgroepen;
        public List<KlantTariefgroep> FilteredTariefgroepen
        {
            get { return filteredTariefgroepen; }
            set
            {
                filteredTariefgroepen = value;
                RaisePropertyChanged("FilteredTariefgroepen");
            }
        }

        public TariefgroepSelectViewModel()
        {
            WindowTitle = "Selecteer een tariefgroep";
            IsReadOnly = true;

            InitialWidth = 400;
            InitialHeight = 700;

            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        protected override void LoadReadOnlyData()
        {
            // The query result is turned into a list here, so later searches filter in memory
            // without going back to the database.
            tariefgroepen = DbContext.KlantTariefgroepen.OrderBy(t => t.Naam).ToList();
            FilteredTariefgroepen = ZoekTariefgroepen();
        }

        private List<KlantTariefgroep> ZoekTariefgroepen()
        {
            // Empty search text keeps every tariefgroep. Otherwise only those whose Naam contains
            // the text, ignoring case, are kept, so a tariefgroep without a Naam then drops out.
            // For example, "tar" matches the Naam "Standaardtarief".
            return tariefgroepen.Where(e =>
            {
                if (string.IsNullOrEmpty(Zoektekst))
                    return true;

                return
                    !string.IsNullOrEmpty(e.Naam) && e.Naam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase);
            }).ToList();
        }

        /// <summary>
        /// Only a selection is needed; the dialog is read-only, so there are no changes to check.
        /// </summary>
        protected override bool CanConfirm()
        {
            return CurrentTariefgroep != null;
        }
    }
}
