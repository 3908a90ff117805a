using System.Windows;
using System.Windows.Controls;
using UserInterface.ViewModels;

namespace UserInterface.Views
{
    /// <summary>
    /// The password boxes hand themselves to the screen's commands, which read the passwords.
    /// </summary>
    public partial class WachtwoordEditView : UserControl
    {
        public WachtwoordEditView()
        {
            InitializeComponent();
        }

        private WachtwoordEditViewModel ViewModel
        {
            get { return DataContext as WachtwoordEditViewModel; }
        }

        private void OnHuidigWachtwoordChanged(object sender, RoutedEventArgs e)
        {
            ViewModel?.HuidigWachtwoordCommand.Execute(huidigWachtwoord);
        }

        private void OnNieuwWachtwoordChanged(object sender, RoutedEventArgs e)
        {
            ViewModel?.NieuwWachtwoordCommand.Execute(nieuwWachtwoord);
        }

        private void OnNieuwWachtwoord2Changed(object sender, RoutedEventArgs e)
        {
            ViewModel?.NieuwWachtwoord2Command.Execute(nieuwWachtwoord2);
        }
    }
}
