/*
 * Backs a dialog for picking a person, either from all persons or from the contact persons of one
 * relation. LoadReadOnlyData fills the unfiltered list in personen from DbContext, and
 * ZoekPersonen then derives FilteredPersonen from it using the current search text. Setting
 * Relatie or RelatieType reloads the list, while typing in Zoektekst only refilters what is
 * already in memory. The relation can be picked through a nested RelatieSelectViewModel dialog,
 * and confirming needs a selected person.
 */
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Base;
using BRANODEX.Domain;
using BRANODEX.Services;
using UserInterface.Views;

namespace UserInterface.ViewModels
{
    public class PersoonSelectViewModel : MVVM.DialogViewModel
    {
        #region Members

        /// <summary>
        /// Set to true only by the RelatieType constructor. When it is true and no Relatie is set,
        /// LoadReadOnlyData leaves the list empty (null).
        /// </summary>
        private bool isContactpersoon;

        private Persoon currentPersoon;
        private Relatie relatie;
        private RelatieType relatieType;
        private string zoektekst = "";

        private bool isRelatieEnabled;

        /// <summary>
        /// Holds the unfiltered result of the last load. It is null when nothing applies, and
        /// ZoekPersonen then also yields null.
        /// </summary>
        private List<Persoon> personen;
        private List<Persoon> filteredPersonen;

        #endregion

        #region Properties

        public Persoon CurrentPersoon
        {
            get { return currentPersoon; }
            set
            {
                currentPersoon = value;
                RaisePropertyChanged("CurrentPersoon");
            }
        }

        public Relatie Relatie
        {
            get { return relatie; }
            set
            {
                relatie = value;
                // Assigning a relation, including null, reloads the person list for it and
                // reapplies the current search text.
                LoadReadOnlyData();
                RaisePropertyChanged("Relatie");
            }
        }

        public RelatieType RelatieType
        {
            get { return relatieType; }
            set
            {
                // Skips the reload when the type does not change.
                if (value == relatieType)
                    return;
                relatieType = value;
                LoadReadOnlyData();
                RaisePropertyChanged("RelatieType");
            }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set
            {
                if (value == zoektekst)
                    return;
                zoektekst = value;
                // Refiltering runs on the list already loaded, so no database query happens per
                // keystroke.
                FilteredPersonen = ZoekPersonen();
                RaisePropertyChanged("Zoektekst");
            }
        }
        public bool IsRelatieEnabled
        {
            get { return isRelatieEnabled; }
            set
            {
                isRelatieEnabled = value;
                RaisePropertyChanged("IsRelatieEnabled");
            }
        }

        public List<Persoon> FilteredPersonen
        {
            get { return filteredPersonen; }
            set
            {
                filteredPersonen = value;
                RaisePropertyChanged("FilteredPersonen");
            }
        }
        #endregion
        #region Commands

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }
        #endregion
        #region Constructors

        private PersoonSelectViewModel()
        {
            WindowTitle = "Selecteer een persoon";
            IsReadOnly = true;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Search48.png";
            IsRelatieEnabled = true;
        }
        public PersoonSelectViewModel(RelatieFilterType filterType) : this()
        {
            if (filterType == RelatieFilterType.Overheidsinstanties)
            {
                // Any other filter type leaves RelatieType at its default.
                RelatieType = RelatieType.Overheidsinstantie;
            }
        }
        public PersoonSelectViewModel(RelatieType relatieType) : this()
        {
            RelatieType = relatieType;
            isContactpersoon = true;
        }
        public PersoonSelectViewModel(Relatie relatie) : this()
        {
            // Sets the field directly, so no load runs here. Disabling IsRelatieEnabled keeps the
            // user on this relation's contact persons.
            this.relatie = relatie;
            IsRelatieEnabled = false;
        }

        #endregion
        #region Base methods implementation

        protected override void CreateCommands()
        {
            SelectRelatieCommand = new RelayCommand((param) =>
            {
                SelectRelatie();
            });

            ClearRelatieCommand = new RelayCommand((param) =>
            {
                // The setter reloads. Without contact-person mode this shows all persons, in that
                // mode the list becomes null.
                Relatie = null;
            }, (param) =>
            {
                // Clearing is only offered while a relation is set.
                return Relatie != null;
            });
        }

        protected override void LoadReadOnlyData()
        {
            // Without a context the current lists stay as they are.
            if (DbContext == null)
                return;

            if (Relatie != null)
            {
                // Takes contact links not marked IsVervallen for this relation and projects them
                // to their persons. Distinct keeps a person linked twice to appear once. Each
                // person's relations are included, and the list is sorted by VolledigeNaam.
                personen = DbContext.RelatieContactpersonen.AsNoTracking().Where(r=>!r.IsVervallen && r.RelatieID == Relatie.ID).Select(r=>r.Persoon).Distinct().Include(p => p.RelatieContactpersonen.Select(rc=>rc.Relatie)).OrderBy(p => p.VolledigeNaam).ToList();
            }
            else if (!isContactpersoon)
            {
                personen = DbContext.Personen.AsNoTracking().Include(p => p.RelatieContactpersonen.Select(rc=>rc.Relatie)).OrderBy(p => p.VolledigeNaam).ToList();    
            }
            else
            {
                // Contact-person mode without a relation has nothing to offer.
                personen = null;
            }
            // Keeps any search text already typed applied to the fresh list.
            FilteredPersonen = ZoekPersonen();
        }

        /// <summary>
        /// Filtert de personenlijst afhankelijk van de zoektekst
        /// </summary>
        /// <returns></returns>
        private List<Persoon> ZoekPersonen()
        {
            if (personen == null)
                return null;

            return personen.Where(p =>
                                      {
                                          // An empty search text keeps every person.
                                          if (!string.IsNullOrEmpty(Zoektekst))
                                          {
                                              // A person is dropped only when none of
                                              // VolledigeNaam, Roepnaam or BSN contains the text,
                                              // ignoring case, and empty fields count as no match.
                                              // For example, "jan" keeps someone with Roepnaam
                                              // "Jan" even if the full name lacks it.
                                              if ((string.IsNullOrEmpty(p.VolledigeNaam) ||
                                                   !p.VolledigeNaam.Contains(Zoektekst,
                                                                             StringComparison.OrdinalIgnoreCase)) &&
                                                  (string.IsNullOrEmpty(p.Roepnaam) ||
                                                   !p.Roepnaam.Contains(Zoektekst,
                                                                        StringComparison.OrdinalIgnoreCase)) &&
                                                  (string.IsNullOrEmpty(p.BSN) ||
                                                   !p.BSN.Contains(Zoektekst,
                                                                   StringComparison.OrdinalIgnoreCase)))
                                              {
                                                  return false;
                                              }
                                          }
                                          return true;
                                      }).ToList();
        }

        /// <summary>
        /// Open relatie selector
        /// </summary>
        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel(RelatieType);
            // Confirming the nested dialog copies its CurrentRelatie into Relatie, which in turn
            // reloads the person list.
            dialogViewModel.DialogConfirmed += delegate(object sender, EventArgs e)
            {
                dialogViewModel = sender as RelatieSelectViewModel;
                Relatie = dialogViewModel.CurrentRelatie;
            };
            MVVM.WindowService.Current.ShowDialog(dialogViewModel);
        }

        protected override bool CanConfirm()
        {
            // Confirm stays unavailable until a person is selected.
            return CurrentPersoon != null;
        }

        #endregion
    }
}
