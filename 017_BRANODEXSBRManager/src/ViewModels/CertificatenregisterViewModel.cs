using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De certificaten waarmee de SBR web service namens de intermediair aanlevert.
    /// </summary>
    public class CertificatenregisterViewModel : ObservableObject
    {
        private ServiceCertificaat[] certificaten;
        private ServiceCertificaat currentCertificaat;

        public CertificatenregisterViewModel()
        {
            NieuwCommand = new RelayCommand(param => { if (new CertificaatWindow(new ServiceCertificaat(), true).ShowDialog() == true) Laad(); });
            VerwijderCommand = new RelayCommand(param =>
            {
                CommonService.Current.SBR.RemoveCertificate(CommonService.Current.Credentials, CurrentCertificaat);
                Laad();
            }, param => CurrentCertificaat != null);
            Laad();
        }

        public ICommand NieuwCommand { get; }
        public ICommand VerwijderCommand { get; }

        public ServiceCertificaat[] Certificaten
        {
            get { return certificaten; }
            private set { SetProperty(ref certificaten, value); }
        }

        public ServiceCertificaat CurrentCertificaat
        {
            get { return currentCertificaat; }
            set { SetProperty(ref currentCertificaat, value); }
        }

        private void Laad()
        {
            Certificaten = CommonService.Current.SBR.GetCertificates(CommonService.Current.Credentials);
        }
    }
}
