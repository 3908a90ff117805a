using System;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Een rol van een persoon bij een bedrijf vastleggen.
    /// </summary>
    public class NieuweBedrijfsRolViewModel : ObservableObject
    {
        public class BewaarEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public event EventHandler<BewaarEventArgs> BewaarEvent;
        public event EventHandler<AnnuleerEventArgs> AnnuleerEvent;

        public NieuweBedrijfsRolViewModel(ServicePersoonBedrijfsRol servicePersoonBedrijfsRol, ServicePersoon persoon, BRANODEX.SBR.ServicePersoonBedrijfsRolType currentBedrijfsrolType)
        {
            BedrijfsRol = servicePersoonBedrijfsRol ?? new ServicePersoonBedrijfsRol { BedrijfsrolType = currentBedrijfsrolType, Startdatum = DateTime.Today, Actief = true };
            BedrijfsRol.Persoon = persoon;
            BedrijfsRol.PersoonID = persoon == null ? 0 : persoon.PersoonId;
            BewaarCommand = new RelayCommand(param => Bewaar(), param => !string.IsNullOrWhiteSpace(BedrijfsRol.Bedrijfsnummer));
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public ServicePersoonBedrijfsRol BedrijfsRol { get; }
        public ICommand BewaarCommand { get; }
        public ICommand AnnuleerCommand { get; }

        private void Bewaar()
        {
            try
            {
                CommonService.Current.SBR.SetPersoonBedrijfsRol(CommonService.Current.Credentials, BedrijfsRol, new AutorisatieFlags[0]);
            }
            catch (System.ServiceModel.FaultException ex)
            {
                Show.Dialog.Information(ex.Message, null);
                return;
            }
            BewaarEvent?.Invoke(this, new BewaarEventArgs());
        }
    }
}
