/*
 * Shows a client's hour expenditure and yearly invoicing for a chart screen, optionally narrowed
 * to one selected relation. Choosing a relation in the selection dialog, or clearing it, sets
 * Relatie, and its setter reloads both lists through services built on the parent's database
 * context. Data is only loaded while the view model is active. Activation triggers a load itself,
 * so a relation chosen while inactive is applied when the view becomes active.
 */
using BusinessLogic;
using BRANODEX;
using BRANODEX.Domain;
using System.Collections.Generic;
using System.Windows.Input;
using UserInterface.MVVM;

namespace UserInterface.ViewModels
{
    public class GrafiekenViewModel : SubViewModel
    {
        private Relatie relatie;
        private List<KlantUrenbesteding> urenbestedingen;
        private List<Jaarfacturatie> jaarfacturaties;
  
        public Relatie Relatie
        {
            get
            {
                return this.relatie;
            }
            set
            {
                // The setter has no equality check, so assigning the same relation again still
                // reloads both lists.
                this.relatie = value;
                this.LoadData();

                this.RaisePropertyChanged(nameof(Relatie));
            }
        }

        private bool isRelatieEnabled = true;
        public bool IsRelatieEnabled
        {
            get
            {
                return this.isRelatieEnabled;
            }
            set
            {
                this.isRelatieEnabled = value;
                this.RaisePropertyChanged(nameof(IsRelatieEnabled));
            }
        }

        public List<KlantUrenbesteding> Urenbestedingen
        {
            get
            {
                return this.urenbestedingen;
            }
            set
            {
                this.urenbestedingen = value;
                this.RaisePropertyChanged(nameof(Urenbestedingen));
            }
        }

        public List<Jaarfacturatie> Jaarfacturaties
        {
            get
            {
                return this.jaarfacturaties;
            }
            set
            {
                this.jaarfacturaties = value;
                this.RaisePropertyChanged(nameof(Jaarfacturaties));
            }
        }

        public ICommand SelectRelatieCommand { get; private set; }
        public ICommand ClearRelatieCommand { get; private set; }

        protected override void CreateCommands()
        {
            this.SelectRelatieCommand = new RelayCommand(param => this.SelectRelatie());
            this.ClearRelatieCommand = new RelayCommand(
                param => this.Relatie = null,
                param => this.Relatie != null);
        }

        public GrafiekenViewModel(ViewModel parentViewModel) : base(parentViewModel)
        {
        }

        private void SelectRelatie()
        {
            var dialogViewModel = new RelatieSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) =>
            {
                // The captured variable is overwritten with the sender, so the relation read is
                // the one from the dialog that raised the event.
                dialogViewModel = sender as RelatieSelectViewModel;
                this.Relatie = dialogViewModel.CurrentRelatie;
            };
            WindowService.Current.ShowDialog(dialogViewModel);
        }

        public void LoadData()
        {
            // While inactive the lists keep their old contents; Activate calls this method, so the
            // current Relatie is applied on activation.
            if (!this.IsActive)
                return;

            // Both services are created anew for each load and share the parent's context, so they
            // see the same tracked entities as the parent screen.
            IUrenregistratieService service = UrenregistratieService.CreateService(this.parentDbContext);
            this.Urenbestedingen = service.GetUrenbestedingen(this.Relatie);

            IFacturatieService facturatieService = FacturatieService.CreateService(this.parentDbContext);
            this.Jaarfacturaties = facturatieService.GetJaarfacturaties(this.Relatie);
        }

        protected override void Activate()
        {
            this.LoadData();
        }

        protected override void Deactivate()
        {
            // Niets doen
        }
    }
}
