using System;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// De machtigingen van de intermediair over de afgelopen jaren.
    /// </summary>
    public class MachtigingenregisterViewModel : ObservableObject
    {
        private ServiceMachtigingenRegister[] machtigingen;

        public MachtigingenregisterViewModel(string bedrijfsnummer)
        {
            Bedrijfsnummer = bedrijfsnummer;
            Klant = new SelecteerKlantViewModel();
            SelecteerKlantCommand = Klant.SelecteerKlantCommand;
            NieuwCommand = new RelayCommand(param => { if (new Windows.MachtigingOpvoerenWindow().ShowDialog() == true) Laad(); });
            Laad();
        }

        public string Bedrijfsnummer { get; }
        public SelecteerKlantViewModel Klant { get; }
        public ICommand SelecteerKlantCommand { get; }
        public ICommand NieuwCommand { get; }

        public ServiceMachtigingenRegister[] Machtigingen
        {
            get { return machtigingen; }
            private set { SetProperty(ref machtigingen, value); }
        }

        private void Laad()
        {
            Machtigingen = CommonService.Current.SBR.GetMachtigingen(CommonService.Current.Credentials, DateTime.Today.Year - 1, DateTime.Today.Year);
        }
    }
}
