using System.Windows;

namespace BRANODEX.SBR.Manager.Domain
{
    /// <summary>
    /// Aanmelden bij de SBR web service met licentienummer, e-mailadres en wachtwoord.
    /// </summary>
    public partial class LoginSbrView : Window
    {
        public LoginSbrViewModel vm = new LoginSbrViewModel();

        public LoginSbrView()
        {
            InitializeComponent();
            DataContext = vm;
            vm.Aangemeld += (sender, e) => DialogResult = true;
        }

        private void wachtwoord_PasswordChanged(object sender, RoutedEventArgs e)
        {
            vm.Wachtwoord = wachtwoord.Password;
        }
    }
}
