using System;
using System.Windows.Input;
using BRANODEX.CompositeControls;
using BRANODEX.Configuration;
using BRANODEX.SBR.Manager.Domain.Services;
using BRANODEX.Security.Cryptography;

namespace BRANODEX.SBR.Manager.Domain
{
    /// <summary>
    /// Meldt de gebruiker aan via CommonService; bewaart de gegevens (wachtwoord versleuteld) in de
    /// instellingen "BRANODEX-SBR Manager" als de gebruiker daarom vraagt.
    /// </summary>
    public class LoginSbrViewModel : ObservableObject
    {
        private const string Sectie = "BRANODEX-SBR Manager";
        private const string SubSectie = "General";

        private string licentieNummer;
        private string eMail;
        private bool aanmeldgegevensOpslaan;

        public event EventHandler Aangemeld;

        public LoginSbrViewModel()
        {
            AanmeldenCommand = new RelayCommand(param => Aanmelden(), param => !string.IsNullOrWhiteSpace(LicentieNummer) && !string.IsNullOrWhiteSpace(EMail) && !string.IsNullOrEmpty(Wachtwoord));
            LicentieNummer = ConfigService.Current.GetVariable<string>(Sectie, SubSectie, "Licentienummer", "");
            EMail = ConfigService.Current.GetVariable<string>(Sectie, SubSectie, "EMail", "");
        }

        public ICommand AanmeldenCommand { get; }

        public string LicentieNummer
        {
            get { return licentieNummer; }
            set { SetProperty(ref licentieNummer, value); }
        }

        public string EMail
        {
            get { return eMail; }
            set { SetProperty(ref eMail, value); }
        }

        public string Wachtwoord { get; set; }

        public bool AanmeldgegevensOpslaan
        {
            get { return aanmeldgegevensOpslaan; }
            set { SetProperty(ref aanmeldgegevensOpslaan, value); }
        }

        private void Aanmelden()
        {
            if (CommonService.Current.Aanmelden(LicentieNummer.Trim(), Wachtwoord, EMail.Trim(), false) != true)
            {
                Show.Dialog.Information("Aanmelden is niet gelukt. Controleer uw licentienummer, e-mailadres en wachtwoord.", null);
                return;
            }
            if (AanmeldgegevensOpslaan)
            {
                ConfigService.Current.SetVariable<string>(Sectie, SubSectie, "Licentienummer", LicentieNummer.Trim());
                ConfigService.Current.SetVariable<string>(Sectie, SubSectie, "EMail", EMail.Trim());
                ConfigService.Current.SetVariable<string>(Sectie, SubSectie, "Wachtwoord", EncryptionService.EncryptText(Wachtwoord));
                ConfigService.Current.SetVariable<bool>(Sectie, SubSectie, "IsWachtwoordEncrypted", true);
                ConfigService.Current.SetVariable<bool>(Sectie, SubSectie, "AanmeldgegevensOpslaan", true);
            }
            Aangemeld?.Invoke(this, EventArgs.Empty);
        }
    }
}
