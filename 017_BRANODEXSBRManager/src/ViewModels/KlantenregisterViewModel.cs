using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De klanten van de intermediair, te zoeken op nummer of naam.
    /// </summary>
    public class KlantenregisterViewModel : ObservableObject
    {
        private List<ServiceAdres> klanten;
        private string zoeken;
        private ServiceAdres currentKlant;

        public KlantenregisterViewModel()
        {
            NieuwCommand = new RelayCommand(param => { if (new KlantWindow().ShowDialog() == true) Laad(); });
            WijzigCommand = new RelayCommand(param => { if (new KlantWindow(CurrentKlant.KlantNummer).ShowDialog() == true) Laad(); }, param => CurrentKlant != null);
            Laad();
        }

        public ICommand NieuwCommand { get; }
        public ICommand WijzigCommand { get; }

        public string Zoeken
        {
            get { return zoeken; }
            set { if (SetProperty(ref zoeken, value)) OnPropertyChanged("Klanten"); }
        }

        public IEnumerable<ServiceAdres> Klanten
        {
            get
            {
                return string.IsNullOrWhiteSpace(Zoeken)
                    ? klanten
                    : klanten.Where(k => (k.KlantNummer ?? "").Contains(Zoeken.Trim()) || (k.Naam ?? "").ToLower().Contains(Zoeken.Trim().ToLower()));
            }
        }

        public ServiceAdres CurrentKlant
        {
            get { return currentKlant; }
            set { SetProperty(ref currentKlant, value); }
        }

        private void Laad()
        {
            klanten = (CommonService.Current.SBR.GetKlanten(CommonService.Current.Credentials) ?? new ServiceAdres[0]).ToList();
            OnPropertyChanged("Klanten");
        }
    }
}
