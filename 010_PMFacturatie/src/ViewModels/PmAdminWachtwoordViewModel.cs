/*
 * Asks for the maintenance password and reports the result through IsAangemeld. The login command
 * receives the PasswordBox as its parameter and compares the lowercased password with the value
 * read from configuration. A match confirms the dialog; a mismatch leaves it open.
 */
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.ViewModels
{
	public class PmAdminWachtwoordViewModel : DialogViewModel
    {
        public bool IsAangemeld { get; private set; }

        public string UserMessage
        {
            get { return "Let op: Dit scherm is alleen toegankelijk voor supportmedewerkers van Contoso voor het uitvoeren van reparatie- en onderhoudswerkzaamheden. \r\n\r\nNiet-deskundig gebruik kan schade aanbrengen aan de functionering van de module."; }
        }

        public ICommand LoginCommand { get; private set; }

        public PmAdminWachtwoordViewModel()
        {
            this.WindowTitle = "Contoso wachtwoord";
            this.IsReadOnly = true;      
            this.IsOkCancel = false;

            this.InitialWidth = 420;
            this.InitialHeight = 270;
        }

        protected override void CreateCommands()
        {
            // PasswordBox.Password is not a dependency property and cannot be bound, so the
            // control itself is passed as the command parameter.
            this.LoginCommand = new RelayCommand(param => this.Login(param as PasswordBox));
        }

        private void Login(PasswordBox passwordBox)
        {
            // Only the typed text is lowercased, so a configured value containing capitals can
            // never match.
            this.IsAangemeld = passwordBox.Password.ToLower() == BRANODEX.Configuration.ConfigService.Current.GetVariable("BRANODEX-Record", "Facturatie", "PmAdminWachtwoord", "<admin-password>");

            if (this.IsAangemeld)
            {
                this.Confirm();
            }
        }
    }
}
