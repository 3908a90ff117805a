using System;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.SBRManager.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Eén aanlevering: verzenden naar Digipoort of lokaal opslaan.
    /// </summary>
    public class AanleveringWindowViewModel : ObservableObject, IDisposable
    {
        public class SluitEventArgs : EventArgs
        {
        }

        public delegate void SluitEventHandler(object sender, SluitEventArgs e);

        public event SluitEventHandler SluitEvent;

        public AanleveringWindowViewModel(ServiceAanlevering aanlevering)
        {
            Aanlevering = aanlevering;
            Berichten = CommonService.Current.SBR.GetBerichtenAanlevering(CommonService.Current.Credentials, aanlevering.Ident);
            VerzendenCommand = new RelayCommand(param => Verzenden());
            OpslaanCommand = new RelayCommand(param => CommonService.Current.LokaalOpslaanZonderAssurance(Aanlevering));
            SluitCommand = new RelayCommand(param => SluitEvent?.Invoke(this, new SluitEventArgs()));
        }

        public ServiceAanlevering Aanlevering { get; private set; }
        public ServiceBericht[] Berichten { get; }
        public ICommand VerzendenCommand { get; }
        public ICommand OpslaanCommand { get; }
        public ICommand SluitCommand { get; }

        private void Verzenden()
        {
            CommonService.Current.SBR.SendToDigipoort(CommonService.Current.Credentials, Aanlevering.Ident);
            ManagerHelperService.showBerichtAflevering(ManagerHelperService.AfleveringsAfbeeldingen.Digipoort);
            SluitEvent?.Invoke(this, new SluitEventArgs());
        }

        public void Dispose()
        {
            Aanlevering = null;
        }
    }
}
