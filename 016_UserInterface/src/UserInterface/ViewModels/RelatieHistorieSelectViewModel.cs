/*
 * Lists recently consulted relations from the application's shared history and filters them as the
 * user types. Each change of the search text rebuilds the filtered list, and the list is first
 * filled when the dialog loads. Confirming requires a selected relation, and a command passes a
 * chosen relation on to be opened.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public partial class RelatieHistorieSelectViewModel : DialogViewModel
    {
        private Relatie currentRelatie;

        private List<Relatie> filteredRelaties;

        private string zoektekst = "";

        public Relatie CurrentRelatie
        {
            get => currentRelatie;
            set
            {
                currentRelatie = value;
                RaisePropertyChanged("CurrentRelatie");
            }
        }

        public string Zoektekst
        {
            get => zoektekst;
            set
            {
                // Skipping an unchanged value avoids a needless rebuild of the list and a
                // redundant change notice.
                if (value == zoektekst) return;

                zoektekst = value;
                FilteredRelaties = ZoekRelaties();
                RaisePropertyChanged("Zoektekst");
            }
        }

        public List<Relatie> FilteredRelaties
        {
            get => filteredRelaties;
            set
            {
                filteredRelaties = value;
                RaisePropertyChanged("FilteredRelaties");
            }
        }

        public ICommand StartPmCrmAccountCommand { get; private set; }

        public RelatieHistorieSelectViewModel()
        {
            WindowTitle = "Laatst geraadpleegde relaties";
            IsReadOnly = true;
            InitialWidth = 700;
            InitialHeight = 450;
            Image = "pack://application:,,,/BRANODEX.Images;component/Dark/Recent48.png";
        }

        protected override void CreateCommands()
        {
            // The parameter is cast with as, so anything that is not a Relatie arrives as null.
            StartPmCrmAccountCommand = new RelayCommand(param => StartPmCrm(param as Relatie));
        }

        protected override void OnLoaded()
        {
            FilteredRelaties = ZoekRelaties();
        }

        private List<Relatie> ZoekRelaties()
        {
            // A missing history yields a null list rather than an empty one.
            if (ApplicationState.Current.RelatiesHistorie == null) return null;

            return ApplicationState.Current.RelatiesHistorie.Where(r =>
            {
                // An empty search keeps every relation; otherwise a relation stays when its name
                // or its search code contains the text, ignoring case. Example: "jan" matches the
                // name "Bakkerij Jansen".
                if (!string.IsNullOrEmpty(Zoektekst))
                {
                    if (string.IsNullOrEmpty(r.Naam) || !r.Naam.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase))
                    {
                        if (string.IsNullOrEmpty(r.Zoekcode) || !r.Zoekcode.Contains(Zoektekst, System.StringComparison.OrdinalIgnoreCase))
                        {
                            return false;
                        }
                    }
                }

                return true;
            }).ToList();
        }

        /// <summary>
        /// Confirmation stays disabled until a relation is selected in the list.
        /// </summary>
        protected override bool CanConfirm() => CurrentRelatie != null;
    }
}
