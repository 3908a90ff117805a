using System;
using System.Windows.Input;
using BRANODEX.SBR.Manager.Domain.SBRServices;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Een machtiging aanvragen voor een klant en een jaar.
    /// </summary>
    public class MachtigingOpvoerenWindowViewModel : ObservableObject
    {
        public class BewaarEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public event EventHandler<BewaarEventArgs> BewaarEvent;
        public event EventHandler<AnnuleerEventArgs> AnnuleerEvent;

        public MachtigingOpvoerenWindowViewModel()
        {
            Klant = new SelecteerKlantViewModel();
            SelecteerKlantCommand = Klant.SelecteerKlantCommand;
            Jaar = DateTime.Today.Year;
            BewaarCommand = new RelayCommand(param =>
            {
                if (CommonService.Current.SBR.MachtigingOpvoeren(CommonService.Current.Credentials, Klant.Klant.KlantNummer, Dienst, Jaar))
                    BewaarEvent?.Invoke(this, new BewaarEventArgs());
            }, param => Klant.Klant != null);
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public SelecteerKlantViewModel Klant { get; }
        public ICommand SelecteerKlantCommand { get; }
        public Array Diensten => Enum.GetValues(typeof(MachtigingDienst));
        public MachtigingDienst Dienst { get; set; }
        public int Jaar { get; set; }
        public ICommand BewaarCommand { get; }
        public ICommand AnnuleerCommand { get; }
    }
}
