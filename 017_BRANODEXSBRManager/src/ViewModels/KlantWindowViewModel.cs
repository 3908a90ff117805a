using System;
using System.Windows;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Naam en adres van een klant (of van het eigen kantoor) registreren bij de SBR web service.
    /// </summary>
    public class KlantWindowViewModel : ObservableObject
    {
        public class BewaarEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public delegate void BewaarEventHandler(object sender, BewaarEventArgs e);

        public delegate void AnnuleerEventHandler(object sender, AnnuleerEventArgs e);

        public event BewaarEventHandler BewaarEvent;
        public event AnnuleerEventHandler AnnuleerEvent;

        public Window window;
        private string titel;

        /// <summary>
        /// Registratiemodus: een nieuwe klant.
        /// </summary>
        public KlantWindowViewModel() : this(null, false)
        {
        }

        public KlantWindowViewModel(string bedrijfsnummer, bool isIntermediair)
        {
            IsIntermediair = isIntermediair;
            IsNieuw = bedrijfsnummer == null;
            Adres = IsNieuw ? new ServiceAdres() : CommonService.Current.SBR.GetAdres(CommonService.Current.Credentials, bedrijfsnummer) ?? new ServiceAdres { KlantNummer = bedrijfsnummer };
            Titel = IsNieuw ? "Nieuwe klant" : "Wijzigen van klantgegevens";
            BewaarCommand = new RelayCommand(param => Bewaar(), param => !string.IsNullOrWhiteSpace(Adres.KlantNummer) && !string.IsNullOrWhiteSpace(Adres.Naam));
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public bool IsIntermediair { get; }
        public bool IsNieuw { get; }
        public ServiceAdres Adres { get; }
        public ICommand BewaarCommand { get; }
        public ICommand AnnuleerCommand { get; }

        public string Titel
        {
            get { return titel; }
            set { SetProperty(ref titel, value); }
        }

        private void Bewaar()
        {
            Adres.KlantNummer = Adres.KlantNummer.Replace(" ", "");
            var klant = new ServiceKlant { KlantNummer = Adres.KlantNummer };
            if (!CommonService.Current.SBR.RegisterKlant(CommonService.Current.Credentials, klant, Adres))
            {
                Show.Dialog.Information("De klant is niet opgeslagen.", window);
                return;
            }
            BewaarEvent?.Invoke(this, new BewaarEventArgs());
        }
    }
}
