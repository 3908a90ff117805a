using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De medewerkers van de intermediair in de SBR Manager.
    /// </summary>
    public class PersonenregisterViewModel : ObservableObject
    {
        private string zoeken;
        private ServicePersoon currentPersoon;

        public PersonenregisterViewModel()
        {
            string bedrijfsnummer = CommonService.Current.ActivePersoonBedrijfsRol == null ? null : CommonService.Current.ActivePersoonBedrijfsRol.Bedrijfsnummer;
            NieuwCommand = new RelayCommand(param => { if (new MedewerkerWindow(bedrijfsnummer, true).ShowDialog() == true) Laad(); });
            WijzigCommand = new RelayCommand(param => { if (new MedewerkerWindow(CurrentPersoon.PersoonId, true, bedrijfsnummer).ShowDialog() == true) Laad(); }, param => CurrentPersoon != null);
        }

        public ICommand NieuwCommand { get; }
        public ICommand WijzigCommand { get; }

        public string Zoeken
        {
            get { return zoeken; }
            set { if (SetProperty(ref zoeken, value)) OnPropertyChanged("Personen"); }
        }

        public IEnumerable<ServicePersoon> Personen
        {
            get
            {
                List<ServicePersoon> personen = CommonService.Current.Medewerkers ?? new List<ServicePersoon>();
                return string.IsNullOrWhiteSpace(Zoeken) ? personen : personen.Where(p => ((p.Naam ?? "") + " " + (p.EMail ?? "")).ToLower().Contains(Zoeken.Trim().ToLower()));
            }
        }

        public ServicePersoon CurrentPersoon
        {
            get { return currentPersoon; }
            set { SetProperty(ref currentPersoon, value); }
        }

        private void Laad()
        {
            CommonService.Current.RefreshMedewerkers();
            OnPropertyChanged("Personen");
        }
    }
}
