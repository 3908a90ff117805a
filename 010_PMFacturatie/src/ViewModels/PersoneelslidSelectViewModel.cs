/*
 * Lets the user pick a staff member, optionally limited to one PersoneelslidType, from a list that
 * can be narrowed by text. LoadReadOnlyData fetches staff through PersoneelService using the type
 * and IsActief, so toggling IsActief queries again. Changing Zoektekst only refilters the loaded
 * list by full name. Confirming requires a selection.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    public class PersoneelslidSelectViewModel : DialogViewModel
    {
        /// <summary>
        /// Null when the parameterless constructor is used; passed unchanged to
        /// PersoneelService.GetPersoneel on every load.
        /// </summary>
        private PersoneelslidType? personeelslidType;
        private Personeelslid currentPersoneelslid;
        private List<Personeelslid> personeel;
        private List<Personeelslid> filteredPersoneel;
        private string zoektekst = "";
        /// <summary>
        /// Starts true and is passed to GetPersoneel on every load.
        /// </summary>
        private bool isActief = true;

        public Personeelslid CurrentPersoneelslid
        {
            get { return currentPersoneelslid; }
            set
            {
                currentPersoneelslid = value;
                RaisePropertyChanged("CurrentPersoneelslid");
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
                FilteredPersoneel = ZoekPersoneel();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public bool IsActief
        {
            get => isActief;
            set
            {
                if (value == isActief)
                {
                    return;
                }
                isActief = value;
                // Reloads from the service; the current Zoektekst is applied again to the new
                // result.
                LoadReadOnlyData();
                RaisePropertyChanged("IsActief");
            }
        }

        public List<Personeelslid> FilteredPersoneel
        {
            get { return filteredPersoneel; }
            set
            {
                filteredPersoneel = value;
                RaisePropertyChanged("FilteredPersoneel");
            }
        }

        public PersoneelslidSelectViewModel()
        {
            WindowTitle = "Selecteer een personeelslid";
            IsReadOnly = true;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        /// <summary>
        /// Chains to the parameterless constructor for the window settings, then sets the type
        /// filter.
        /// </summary>
        public PersoneelslidSelectViewModel(PersoneelslidType personeelslidType) : this()
        {
            this.personeelslidType = personeelslidType;
        }

        protected override void LoadReadOnlyData()
        {
            if (DbContext == null)
            {
                return;
            }
            // Prijsperiodes, Tariefcodes, PersoneelTariefcodes and Tariefcodebedragen are loaded
            // into the same DbContext that PersoneelService receives, so they are tracked before
            // the staff query runs.
            DbContext.Prijsperiodes.Load();
            DbContext.Tariefcodes.Load();
            DbContext.PersoneelTariefcodes.Load();
            DbContext.Tariefcodebedragen.Load();

            var service = new PersoneelService(DbContext);
            personeel = service.GetPersoneel(personeelslidType, IsActief).ToList();
            FilteredPersoneel = ZoekPersoneel();
        }

        /// <summary>
        /// Filters the list from the last load. An empty or null Zoektekst keeps everyone;
        /// otherwise VolledigeNaam must contain the text, ignoring case, so "van" matches a name
        /// containing "Van".
        /// </summary>
        private List<Personeelslid> ZoekPersoneel()
        {
            return (from p in personeel
                    where string.IsNullOrEmpty(Zoektekst)
                          || (!string.IsNullOrEmpty(p.VolledigeNaam) && p.VolledigeNaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
                    select p).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentPersoneelslid != null;
        }
    }
}
