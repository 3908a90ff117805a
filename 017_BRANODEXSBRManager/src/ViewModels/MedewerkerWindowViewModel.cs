using System;
using System.Linq;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR;
using BRANODEX.SBR.Manager.Domain.Model;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Een medewerker met zijn rechten per berichtsoort; de vier "op alle" vinkjes zetten een recht op elke berichtsoort.
    /// </summary>
    public class MedewerkerWindowViewModel : ObservableObject
    {
        public class BewaarEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public event EventHandler<BewaarEventArgs> BewaarEvent;
        public event EventHandler<AnnuleerEventArgs> AnnuleerEvent;

        /// <summary>
        /// Gezet terwijl het scherm de vinkjes leegmaakt, zodat dat de rechten niet wijzigt.
        /// </summary>
        public bool doNotSetFiatOnAllAutorisations;

        private bool fiatOnAll;
        private bool zendOnAll;
        private bool zienOnAll;
        private bool maakOnAll;

        public MedewerkerWindowViewModel(string bedrijfsnummer, bool isIntermediair)
            : this(new ServicePersoon(), new ServicePersoonBedrijfsRol { Bedrijfsnummer = bedrijfsnummer, BedrijfsrolType = ServicePersoonBedrijfsRolType.Intermediair, Actief = true, Startdatum = DateTime.Today })
        {
        }

        public MedewerkerWindowViewModel(int persoonID, bool isIntermediair, string bedrijfsNummer)
            : this(CommonService.Current.Medewerkers.First(p => p.PersoonId == persoonID),
                   Data.Service.LoadBedrijfsRollen(persoonID, ServicePersoonBedrijfsRolType.Intermediair, false).FirstOrDefault())
        {
        }

        private MedewerkerWindowViewModel(ServicePersoon persoon, ServicePersoonBedrijfsRol bedrijfsRol)
        {
            Persoon = persoon;
            BedrijfsRol = bedrijfsRol;
            if (BedrijfsRol != null && BedrijfsRol.ServiceAutorisaties == null)
                BedrijfsRol.ServiceAutorisaties = new ServiceAutorisatie[0];
            BewaarCommand = new RelayCommand(param => Bewaar(), param => !string.IsNullOrWhiteSpace(Persoon.EMail));
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public ServicePersoon Persoon { get; }
        public ServicePersoonBedrijfsRol BedrijfsRol { get; }
        public ServiceAutorisatie[] Autorisaties => BedrijfsRol == null ? new ServiceAutorisatie[0] : BedrijfsRol.ServiceAutorisaties;
        public ICommand BewaarCommand { get; }
        public ICommand AnnuleerCommand { get; }

        public bool FiatOnAllAuthorisations
        {
            get { return fiatOnAll; }
            set { SetProperty(ref fiatOnAll, value); ZetOpAlle(a => a.Fiatteren = value); }
        }

        public bool ZendOnAllAuthorisations
        {
            get { return zendOnAll; }
            set { SetProperty(ref zendOnAll, value); ZetOpAlle(a => a.Verzenden = value); }
        }

        public bool ZienOnAllAuthorisations
        {
            get { return zienOnAll; }
            set { SetProperty(ref zienOnAll, value); ZetOpAlle(a => a.Raadplegen = value); }
        }

        public bool MaakOnAllAuthorisations
        {
            get { return maakOnAll; }
            set { SetProperty(ref maakOnAll, value); ZetOpAlle(a => a.Genereren = value); }
        }

        private void ZetOpAlle(Action<ServiceAutorisatie> zet)
        {
            if (doNotSetFiatOnAllAutorisations)
                return;
            foreach (ServiceAutorisatie autorisatie in Autorisaties)
                zet(autorisatie);
        }

        private void Bewaar()
        {
            try
            {
                CommonService.Current.SBR.SetPersoon1(CommonService.Current.Credentials, Persoon, BedrijfsRol == null ? new ServicePersoonBedrijfsRol[0] : new[] { BedrijfsRol }, Persoon.PersoonId == 0);
            }
            catch (System.ServiceModel.FaultException ex)
            {
                Show.Dialog.Information(ex.Message, null);
                return;
            }
            CommonService.Current.RefreshMedewerkers();
            BewaarEvent?.Invoke(this, new BewaarEventArgs());
        }
    }
}
