using System.Collections.Generic;
using System.Windows.Input;
using BRANODEX;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
    /// <summary>
    /// The subscriptions, filtered on status, search text, relation and entity, with the way to
    /// a new subscription, to one subscription and to its invoices.
    /// </summary>
    public class AbonnementenViewModel : WindowViewModel
    {
        private List<Factuurafspraak> abonnementen;
        private Factuurafspraak abonnement;
        private bool? isOpen = true;
        private string zoektekst;
        private Relatie relatie;
        private Entiteit entiteit;

        public AbonnementenViewModel()
        {
            WindowTitle = "Abonnementen";
            IsReadOnly = true;
        }

        public TextValuePair[] Statussen { get; } =
        {
            new TextValuePair("Open", true),
            new TextValuePair("Afgesloten", false),
            new TextValuePair("Alles", null),
        };

        public List<Factuurafspraak> Abonnementen
        {
            get { return abonnementen; }
            set { abonnementen = value; RaisePropertyChanged("Abonnementen"); }
        }

        public Factuurafspraak Abonnement
        {
            get { return abonnement; }
            set { abonnement = value; RaisePropertyChanged("Abonnement"); }
        }

        public bool? IsOpen
        {
            get { return isOpen; }
            set { isOpen = value; RaisePropertyChanged("IsOpen"); }
        }

        public string Zoektekst
        {
            get { return zoektekst; }
            set { zoektekst = value; RaisePropertyChanged("Zoektekst"); }
        }

        public Relatie Relatie
        {
            get { return relatie; }
            set { relatie = value; RaisePropertyChanged("Relatie"); }
        }

        public Entiteit Entiteit
        {
            get { return entiteit; }
            set { entiteit = value; RaisePropertyChanged("Entiteit"); }
        }

        public ICommand SearchCommand { get; private set; }
        public ICommand CreateCommand { get; private set; }
        public ICommand SelectCommand { get; private set; }
        public ICommand FacturenCommand { get; private set; }
        public ICommand SelectEntiteitCommand { get; private set; }

        protected override void CreateCommands()
        {
            SearchCommand = new RelayCommand(param => Search());
            CreateCommand = new RelayCommand(param => WindowService.Current.GoTo(new AbonnementEditViewModel()));
            SelectCommand = new RelayCommand(param => WindowService.Current.GoTo(new AbonnementEditViewModel(Abonnement.ID)), param => Abonnement != null);
            FacturenCommand = new RelayCommand(param => WindowService.Current.GoTo(new AbonnementfacturenViewModel(Abonnement.ID)), param => Abonnement != null);
            SelectEntiteitCommand = new RelayCommand(param => SelectEntiteit());
            DefaultCommand = SearchCommand;
        }

        protected override void LoadData()
        {
            Search();
            base.LoadData();
        }

        private void Search()
        {
            var service = new AbonnementService(DbContext);
            Abonnementen = service.GetAbonnementen(IsOpen, null, Zoektekst, null, null, Relatie, Entiteit);
        }

        private void SelectEntiteit()
        {
            var dialogViewModel = new EntiteitSelectViewModel();
            dialogViewModel.DialogConfirmed += (sender, e) => Entiteit = ((EntiteitSelectViewModel)sender).CurrentEntiteit;
            WindowService.Current.ShowDialog(dialogViewModel);
        }
    }
}
