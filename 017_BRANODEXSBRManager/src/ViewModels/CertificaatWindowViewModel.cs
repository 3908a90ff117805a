using System;
using System.IO;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Een certificaat (PKIoverheid) uploaden naar de SBR web service.
    /// </summary>
    public class CertificaatWindowViewModel : ObservableObject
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

        private string bestand;

        public CertificaatWindowViewModel(ServiceCertificaat certificaat, bool allowMuMa)
        {
            Certificaat = certificaat;
            AllowMuMa = allowMuMa;
            BladerCommand = new RelayCommand(param =>
            {
                if (Show.Dialog.SelectFileDialog(null, new[] { "pfx", "p12" }) == System.Windows.MessageBoxResult.OK)
                    Bestand = Show.Dialog.File;
            });
            BewaarCommand = new RelayCommand(param => Bewaar(), param => Certificaat.Certificate != null || !string.IsNullOrEmpty(Bestand));
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public ServiceCertificaat Certificaat { get; }
        public bool AllowMuMa { get; }
        public ICommand BladerCommand { get; }
        public ICommand BewaarCommand { get; }
        public ICommand AnnuleerCommand { get; }

        public string Bestand
        {
            get { return bestand; }
            set { SetProperty(ref bestand, value); }
        }

        private void Bewaar()
        {
            if (!string.IsNullOrEmpty(Bestand))
                Certificaat.Certificate = File.ReadAllBytes(Bestand);
            if (!CommonService.Current.SBR.SetCertificate(CommonService.Current.Credentials, BerichtSoort.Alle, Certificaat))
            {
                Show.Dialog.Information("Het certificaat is niet opgeslagen. Controleer het certificaat en het wachtwoord.", null);
                return;
            }
            BewaarEvent?.Invoke(this, new BewaarEventArgs());
        }
    }
}
