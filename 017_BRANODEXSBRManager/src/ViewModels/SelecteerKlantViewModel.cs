using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Kiezen van een klant uit de klanten van de intermediair, gefilterd op nummer of naam.
    /// </summary>
    public class SelecteerKlantViewModel : ObservableObject
    {
        private List<ServiceAdres> alleKlanten;
        private string filter;
        private bool isPopupOpen;
        private ServiceAdres geselecteerdeKlant;
        private ServiceAdres klant;

        public SelecteerKlantViewModel()
        {
            SelecteerKlantCommand = new RelayCommand(param => Selecteer());
        }

        public ICommand SelecteerKlantCommand { get; }

        public string Filter
        {
            get { return filter; }
            set
            {
                SetProperty(ref filter, value);
                IsPopupOpen = true;
                OnPropertyChanged("Klanten");
            }
        }

        public bool IsPopupOpen
        {
            get { return isPopupOpen; }
            set { SetProperty(ref isPopupOpen, value); }
        }

        public IEnumerable<ServiceAdres> Klanten
        {
            get
            {
                if (alleKlanten == null)
                    alleKlanten = (CommonService.Current.SBR.GetKlanten(CommonService.Current.Credentials) ?? new ServiceAdres[0]).ToList();
                return string.IsNullOrWhiteSpace(Filter)
                    ? alleKlanten
                    : alleKlanten.Where(k => (k.KlantNummer ?? "").Contains(Filter.Trim()) || (k.Naam ?? "").ToLower().Contains(Filter.Trim().ToLower()));
            }
        }

        public ServiceAdres GeselecteerdeKlant
        {
            get { return geselecteerdeKlant; }
            set { SetProperty(ref geselecteerdeKlant, value); }
        }

        public ServiceAdres Klant
        {
            get { return klant; }
            set { SetProperty(ref klant, value); }
        }

        private void Selecteer()
        {
            GeselecteerdeKlant = GeselecteerdeKlant ?? Klanten.FirstOrDefault();
            Klant = GeselecteerdeKlant;
            IsPopupOpen = false;
        }
    }
}
