using System;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.SBR.Manager.Domain.Services;

namespace BRANODEX.SBRManager.ViewModels
{
    /// <summary>
    /// Wijzigen van het wachtwoord van de aangemelde gebruiker.
    /// </summary>
    public class WachtwoordWindowViewModel : ObservableObject
    {
        public class OpslaanEventArgs : EventArgs
        {
        }

        public class AnnuleerEventArgs : EventArgs
        {
        }

        public delegate void OpslaanEventHandler(object sender, OpslaanEventArgs e);

        public delegate void AnnuleerEventHandler(object sender, AnnuleerEventArgs e);

        public event OpslaanEventHandler OpslaanEvent;
        public event AnnuleerEventHandler AnnuleerEvent;

        private string huidigWW;
        private string nieuwWW;
        private string bevestigWW;
        private bool isCapsLockOn;
        private string melding;

        public WachtwoordWindowViewModel()
        {
            OpslaanCommand = new RelayCommand(param => Opslaan());
            AnnuleerCommand = new RelayCommand(param => AnnuleerEvent?.Invoke(this, new AnnuleerEventArgs()));
        }

        public ICommand OpslaanCommand { get; }
        public ICommand AnnuleerCommand { get; }

        public string HuidigWW
        {
            get { return huidigWW; }
            set { SetProperty(ref huidigWW, value); }
        }

        public string NieuwWW
        {
            get { return nieuwWW; }
            set { SetProperty(ref nieuwWW, value); }
        }

        public string BevestigWW
        {
            get { return bevestigWW; }
            set { SetProperty(ref bevestigWW, value); }
        }

        public bool IsCapsLockOn
        {
            get { return isCapsLockOn; }
            set { SetProperty(ref isCapsLockOn, value); }
        }

        public string Melding
        {
            get { return melding; }
            private set { SetProperty(ref melding, value); }
        }

        /// <summary>
        /// Controleert het huidige wachtwoord en de herhaling; het nieuwe wachtwoord gaat naar de SBR web service en
        /// geldt daarna ook voor deze aanmelding.
        /// </summary>
        public bool Wijzig()
        {
            CommonService common = CommonService.Current;
            if (HuidigWW != common.Credentials.Password)
                Melding = "Het huidige wachtwoord is niet juist.";
            else if (string.IsNullOrEmpty(NieuwWW))
                Melding = "Vul een nieuw wachtwoord in.";
            else if (NieuwWW != BevestigWW)
                Melding = "De bevestiging is niet gelijk aan het nieuwe wachtwoord.";
            else
            {
                common.SBR.SetPersoonPassword(common.Credentials, common.AangemeldeGebruiker.PersoonId, NieuwWW);
                common.Credentials.Password = NieuwWW;
                common.AangemeldeGebruiker.Wachtwoord = NieuwWW;
                Melding = null;
                return true;
            }
            return false;
        }

        private void Opslaan()
        {
            if (!Wijzig())
            {
                Show.Dialog.Information(Melding, null);
                return;
            }
            OpslaanEvent?.Invoke(this, new OpslaanEventArgs());
        }
    }
}
