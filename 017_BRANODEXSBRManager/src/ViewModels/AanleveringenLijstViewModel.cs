using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Overzicht van de aanleveringen vanaf een datum, eventueel van één klant.
    /// </summary>
    public class AanleveringenLijstViewModel : ObservableObject
    {
        private List<ServiceAanlevering> aanleveringen;
        private ServiceAanlevering currentAanlevering;
        private string klantNummer;
        private DateTime vanafDatum;

        public AanleveringenLijstViewModel(bool doLoadData, int? aantalDagenGeleden) : this(null, aantalDagenGeleden, doLoadData)
        {
        }

        public AanleveringenLijstViewModel(string klantnummer, int? aantalDagenGeleden) : this(klantnummer, aantalDagenGeleden, true)
        {
        }

        private AanleveringenLijstViewModel(string klantnummer, int? aantalDagenGeleden, bool doLoadData)
        {
            klantNummer = klantnummer;
            vanafDatum = DateTime.Today.AddDays(-(aantalDagenGeleden ?? 30));
            Klant = new SelecteerKlantViewModel();
            SelecteerKlantCommand = Klant.SelecteerKlantCommand;
            Klant.PropertyChanged += (sender, e) =>
            {
                if (e.PropertyName == "Klant")
                {
                    klantNummer = Klant.Klant == null ? null : Klant.Klant.KlantNummer;
                    Laad();
                }
            };
            VernieuwCommand = new RelayCommand(param => Laad());
            OpenCommand = new RelayCommand(param => new AanleveringWindow(CurrentAanlevering).ShowDialog(), param => CurrentAanlevering != null);
            if (doLoadData)
            {
                Laad();
            }
        }

        public SelecteerKlantViewModel Klant { get; }
        public ICommand SelecteerKlantCommand { get; }
        public ICommand VernieuwCommand { get; }
        public ICommand OpenCommand { get; }

        public DateTime VanafDatum
        {
            get { return vanafDatum; }
            set { if (SetProperty(ref vanafDatum, value)) Laad(); }
        }

        public List<ServiceAanlevering> Aanleveringen
        {
            get { return aanleveringen; }
            private set { SetProperty(ref aanleveringen, value); }
        }

        public ServiceAanlevering CurrentAanlevering
        {
            get { return currentAanlevering; }
            set { SetProperty(ref currentAanlevering, value); }
        }

        private void Laad()
        {
            Aanleveringen = (CommonService.Current.SBR.GetAanleveringen(CommonService.Current.Credentials, klantNummer, BerichtSoort.Alle, VanafDatum) ?? new ServiceAanlevering[0]).ToList();
        }
    }
}
