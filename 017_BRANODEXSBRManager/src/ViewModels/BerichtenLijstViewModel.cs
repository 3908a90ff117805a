using System;
using System.Linq;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De berichten (statusmeldingen) die de SBR web service voor de intermediair heeft ontvangen.
    /// </summary>
    public class BerichtenLijstViewModel : ObservableObject
    {
        private ServiceBericht[] berichten;
        private bool isInclusiefAfgehandeld;

        public BerichtenLijstViewModel()
        {
            VernieuwCommand = new RelayCommand(param => Laad());
            Laad();
        }

        public ICommand VernieuwCommand { get; }

        public bool IsInclusiefAfgehandeld
        {
            get { return isInclusiefAfgehandeld; }
            set { if (SetProperty(ref isInclusiefAfgehandeld, value)) Laad(); }
        }

        public ServiceBericht[] Berichten
        {
            get { return berichten; }
            private set { SetProperty(ref berichten, value); }
        }

        private void Laad()
        {
            Berichten = CommonService.Current.SBR.GetBerichten(CommonService.Current.Credentials, DateTime.Today.AddMonths(-3), IsInclusiefAfgehandeld);
        }
    }
}
