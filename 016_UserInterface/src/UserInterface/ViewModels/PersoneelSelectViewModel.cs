/*
 * Backs a read-only dialog for picking a staff member, optionally limited to one
 * PersoneelslidType. Staff are fetched through PersoneelService by type and by the IsActief flag,
 * copied untracked into personeel, and narrowed into FilteredPersoneel by Zoektekst. Changing
 * IsActief reloads from the database, while changing Zoektekst only refilters the list already
 * loaded. The Omschrijving properties pass labels from LabelService through to the view.
 */
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data.Entity;using System.Linq;
using BusinessLogic;

namespace UserInterface.ViewModels
{
    /// <summary>
    /// Model om een personeelslid te kunnen selecteren.
    /// </summary>
    public class PersoneelSelectViewModel : MVVM.DialogViewModel
    {
        /// <summary>
        /// Null when the parameterless constructor is used, and passed to GetPersoneel as the type
        /// filter.
        /// </summary>
        private PersoneelslidType? personeelslidType;

        private Personeelslid currentPersoneelslid;
        public Personeelslid CurrentPersoneelslid
        {
            get
            {
                return this.currentPersoneelslid;
            }
            set
            {
                this.currentPersoneelslid = value;
                RaisePropertyChanged("CurrentPersoneelslid");
            }
        }

        private string zoektekst = "";
        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                if (value == zoektekst) return;
                zoektekst = value;
                FilteredPersoneel = ZoekPersoneel();
                RaisePropertyChanged("Zoektekst");
            }
        }

        private bool isActief;
        public bool IsActief
        {
            get { return isActief; }
            set
            {
                if (value == isActief) return;
                isActief = value;
                // Reloads instead of refiltering because the active filter is applied by the
                // query, not by ZoekPersoneel.
                LoadReadOnlyData();
                RaisePropertyChanged("IsActief");
            }
        }

        private List<Personeelslid> personeel;

        private List<Personeelslid> filteredPersoneel;
        public List<Personeelslid> FilteredPersoneel
        {
            get { return filteredPersoneel; }
            set
            {
                filteredPersoneel = value;
                RaisePropertyChanged("FilteredPersoneel");
            }
        }

        public string OmschrijvingAccountant {
            get { return LabelService.Current.OmschrijvingAccountant; }
        }
        public string OmschrijvingClientbegeleider {
            get { return LabelService.Current.OmschrijvingClientbegeleider; }
        }
        public string OmschrijvingDeclarant {
            get { return LabelService.Current.OmschrijvingDeclarant; }
        }
        public string OmschrijvingFiscaalAdviseur {
            get { return LabelService.Current.OmschrijvingFiscaalAdviseur; }
        }
        public string OmschrijvingKwaliteitsbeoordelaar {
            get { return LabelService.Current.OmschrijvingKwaliteitsbeoordelaar; }
        }

        public PersoneelSelectViewModel()
        {
            this.WindowTitle = "Selecteer een personeelslid";
            this.IsReadOnly = true;
            this.Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";

            // Setting IsActief here already calls LoadReadOnlyData.
            this.IsActief = true;
        }

        public PersoneelSelectViewModel(PersoneelslidType personeelslidType)
            : this()
        {
            // Assigned after this() has set IsActief, so any load triggered there ran without a
            // type; later loads use this type.
            this.personeelslidType = personeelslidType;
        }

        protected override void LoadReadOnlyData()
        {
            // Lets the IsActief setter call this before a context is available.
            if (this.DbContext == null) return;
            
            var personeel = new PersoneelService(DbContext).GetPersoneel(this.personeelslidType, this.IsActief);
            // Untracked copies suffice because the list is only shown for selection.
            this.personeel = personeel.AsNoTracking().ToList();
            this.FilteredPersoneel = ZoekPersoneel();
        }

        private List<Personeelslid> ZoekPersoneel()
        {
            // An empty Zoektekst keeps everyone. Otherwise VolledigeNaam must contain the text
            // regardless of case, and staff without a VolledigeNaam are left out.
            return this.personeel.Where(p => string.IsNullOrEmpty(this.Zoektekst) || (!string.IsNullOrEmpty(p.VolledigeNaam) && p.VolledigeNaam.Contains(this.Zoektekst, StringComparison.OrdinalIgnoreCase))).ToList();
        }

        protected override bool CanConfirm()
        {
            return this.CurrentPersoneelslid != null;
        }
    }
}
