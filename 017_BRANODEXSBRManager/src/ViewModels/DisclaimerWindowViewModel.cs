using System;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De disclaimer van de SBR Manager; akkoord wordt bij de intermediair vastgelegd.
    /// </summary>
    public class DisclaimerWindowViewModel : ObservableObject
    {
        public class SluitenEventArgs : EventArgs
        {
        }

        public delegate void SluitenEventHandler(object sender, SluitenEventArgs e);

        public event SluitenEventHandler SluitenEvent;

        public DisclaimerWindowViewModel()
        {
            Intermediair = CommonService.Current.SBR.GetIntermediairMetaData(CommonService.Current.Credentials) ?? new ServiceIntermediair();
            AkkoordCommand = new RelayCommand(param =>
            {
                Intermediair.DisclaimerAkkoord = true;
                CommonService.Current.SBR.SetIntermediairMetaData(CommonService.Current.Credentials, Intermediair);
                SluitenEvent?.Invoke(this, new SluitenEventArgs());
            }, param => Intermediair.DisclaimerAkkoord != true);
            SluitenCommand = new RelayCommand(param => SluitenEvent?.Invoke(this, new SluitenEventArgs()));
        }

        public ServiceIntermediair Intermediair { get; }
        public ICommand AkkoordCommand { get; }
        public ICommand SluitenCommand { get; }
    }
}
