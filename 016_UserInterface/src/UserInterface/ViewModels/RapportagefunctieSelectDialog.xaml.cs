/*
 * Lets the user pick a ContactpersoonFunctie of the current relation, with optional limits set by
 * the constructors. The constructors chain: the parameterless one sets up the dialog, the bool
 * overload can exclude represented functions and hide that column, and the array overload also
 * limits results to the given FunctieIDs. LoadReadOnlyData queries with both filters, splits the
 * rows into future, ended and current, and keeps only current rows unless IsActueel is false. The
 * result is cached, and ZoekContactpersoonFunctie filters the cache by person name.
 */
using System.Collections.Generic;
using BRANODEX;
using BRANODEX.Domain;
using System;
using System.Data.Entity;
using System.Linq;
using System.Linq.Expressions;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class RapportagefunctieSelectViewModel : DialogViewModel
    {
        #region Fields
        /// <summary>
        /// Both filters start as pass-through expressions, so the query can always apply them. As
        /// expression trees they become part of the database query rather than running in memory.
        /// </summary>
        private Expression<Func<ContactpersoonFunctie, bool>> functieIDFilter = cf => true;
        private Expression<Func<ContactpersoonFunctie, bool>> isVertegenwoordigdeIncludedFilter = cf => true;
        #endregion
        #region ModelPropertys

        private ContactpersoonFunctie currentContactpersoonFunctie;
        public ContactpersoonFunctie CurrentContactpersoonFunctie
        {
            get { return currentContactpersoonFunctie; }
            set
            {
                currentContactpersoonFunctie = value;
                RaisePropertyChanged(nameof(CurrentContactpersoonFunctie));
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
                FilteredContactpersoonFuncties = ZoekContactpersoonFunctie();
                RaisePropertyChanged(nameof(Zoektekst));
            }
        }

        /// <summary>
        /// Toggling reloads from the database because the date split and the current-only choice
        /// both happen in LoadReadOnlyData.
        /// </summary>
        private bool isActueel = true;
        public bool IsActueel
        {
            get { return isActueel; }
            set
            {
                if (value == isActueel)
                    return;

                isActueel = value;
                LoadReadOnlyData();
                RaisePropertyChanged(nameof(IsActueel));
            }
        }

        /// <summary>
        /// Only the bool constructor clears this flag, when represented functions are excluded.
        /// </summary>
        private bool hasKolomVertegenwoordigde = true;
        public bool HasKolomVertegenwoordigde
        {
            get { return hasKolomVertegenwoordigde; }
            set
            {
                hasKolomVertegenwoordigde = value;
                RaisePropertyChanged(nameof(HasKolomVertegenwoordigde));
            }
        }

        private List<ContactpersoonFunctie> contactpersoonFuncties;
        private List<ContactpersoonFunctie> filteredContactpersoonFuncties;
        public List<ContactpersoonFunctie> FilteredContactpersoonFuncties
        {
            get { return filteredContactpersoonFuncties; }
            set
            {
                filteredContactpersoonFuncties = value;
                RaisePropertyChanged(nameof(FilteredContactpersoonFuncties));
            }
        }
        #endregion

        public RapportagefunctieSelectViewModel()
        {
            this.WindowTitle = "Selecteer een functie";
            this.IsReadOnly = true;
            this.Image = @"pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
        }

        public RapportagefunctieSelectViewModel(bool isVertegenwoordigdeIncluded)
            : this()
        {
            if (!isVertegenwoordigdeIncluded)
            {
                hasKolomVertegenwoordigde = false;
                // Keeps only rows without a VertegenwoordigdeID. The backing field is set
                // directly, so no change notification is raised during construction.
                isVertegenwoordigdeIncludedFilter = cf => cf.VertegenwoordigdeID == null;
            }
        }

        public RapportagefunctieSelectViewModel(int[] functieIDs, bool isVertegenwoordigdeIncluded) : this(isVertegenwoordigdeIncluded)
        {
            // Runs after the bool constructor, so both filters apply. The captured array is used
            // inside the query as a membership test on FunctieID.
            functieIDFilter = cf => functieIDs.Contains(cf.FunctieID);
        }

        protected override void LoadReadOnlyData()
        {
            // Returns early without touching the cached list when there is no context.
            if (DbContext == null)
                return;

            // Limits rows to contact persons of the current relation. The Include calls load the
            // person, the function and the represented relation together with each row.
            contactpersoonFuncties = DbContext.ContactpersoonFuncties.Where(cf => cf.Contactpersoon.RelatieID == ApplicationState.Current.Relatie.ID)
                                                                 .Where(functieIDFilter).Where(isVertegenwoordigdeIncludedFilter)
                                                                 .Include(cf => cf.Contactpersoon.Persoon).Include(cf => cf.Functie).Include(cf => cf.Vertegenwoordigde.Relatie)
                                                                 .ToList();


            //ordening voor het tonen van actuele contactpersoon
            var today = DateTime.Today;
            // Rows that start after today, latest start first.
            var firstSorterResult = contactpersoonFuncties.Where(cf => cf.Startdatum != null && cf.Startdatum > today).OrderByDescending(cf => cf.Startdatum.Value).ToList();
            // Rows that ended before today, most recent end first.
            var secondSorterResult = contactpersoonFuncties.Where(cf => cf.Einddatum != null && cf.Einddatum < today).OrderByDescending(cf => cf.Einddatum.Value).ToList();
            // The remaining rows are current. Ordering by Volgnummer == 0 puts false before true,
            // so numbered rows come first in Volgnummer order and rows numbered 0 go last, for
            // example 2, 5, 0, 0.
            var thirdSorterResult = contactpersoonFuncties.Except(firstSorterResult).Except(secondSorterResult).OrderBy(cf => cf.Volgnummer == 0).ThenBy(cf => cf.Volgnummer).ToList();

            // By default only the current rows are kept.
            contactpersoonFuncties = thirdSorterResult;

            if (!IsActueel)
            {
                // With IsActueel false the order becomes future rows, then current, then ended.
                // Union also drops a row that appears in both the future and the ended list, such
                // as one that starts after today and ends before it, so it shows only once.
                contactpersoonFuncties = firstSorterResult.Union(contactpersoonFuncties).Union(secondSorterResult).ToList();
            }
            
            FilteredContactpersoonFuncties = ZoekContactpersoonFunctie();
        }

        private List<ContactpersoonFunctie> ZoekContactpersoonFunctie()
        {
            // An empty search text keeps every row. Otherwise the person's VolledigeNaam must
            // contain the text, ignoring case, and rows with an empty name are dropped.
            return contactpersoonFuncties.Where(cf =>
                string.IsNullOrEmpty(Zoektekst) ||
                (!string.IsNullOrEmpty(cf.Contactpersoon.Persoon.VolledigeNaam) && cf.Contactpersoon.Persoon.VolledigeNaam.Contains(Zoektekst, StringComparison.OrdinalIgnoreCase))
               ).ToList();
        }

        protected override bool CanConfirm()
        {
            return CurrentContactpersoonFunctie != null;
        }
    }
}
