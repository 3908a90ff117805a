/*
 * Shows the Werkzaamhedenoverzicht for a given relation as a sub view under a parent view model.
 * Setting Relatie and activating the view both call LoadData. LoadData asks a new VoortgangService
 * for the overview, but only while the view is active, so a relation set while inactive is loaded
 * on the next Activate.
 */
using BusinessLogic;
using BRANODEX.Domain;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class WerkzaamhedenViewModel : SubViewModel
    {
        private Relatie relatie;
        public Relatie Relatie
        {
            get { return relatie; }
            set
            {
                relatie = value;
                LoadData();
                RaisePropertyChanged(nameof(Relatie));
            }
        }

        private Werkzaamhedenoverzicht werkzaamhedenoverzicht;
        public Werkzaamhedenoverzicht Werkzaamhedenoverzicht
        {
            get { return werkzaamhedenoverzicht; }
            set
            {
                werkzaamhedenoverzicht = value;
                RaisePropertyChanged(nameof(Werkzaamhedenoverzicht));
            }
        }


        public WerkzaamhedenViewModel(ViewModel parentViewModel)
            : base(parentViewModel)
        {
        }

        private void LoadData()
        {
            // When inactive it returns without fetching, and the previous overview stays in place
            // until the next activation.
            if (!IsActive) return;

            var voortgangService = new VoortgangService();
            Werkzaamhedenoverzicht = voortgangService.GetWerkzaamheden(Relatie);
        }

        protected override void Activate()
        {
            LoadData();
        }

        /// <summary>
        /// Keeps the loaded overview as it is when the view goes inactive.
        /// </summary>
        protected override void Deactivate()
        {
            //doe niets
        }


    }
}
