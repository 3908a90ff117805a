using System.Windows;
using UserInterface.ViewModels;

namespace UserInterface.Windows
{
    /// <summary>
    /// Shows a ConfigurationViewModel; it closes with the result the view model reports.
    /// </summary>
    public partial class ConfigurationWindow : Window
    {
        public ConfigurationWindow()
        {
            InitializeComponent();
            DataContextChanged += (sender, e) =>
            {
                if (e.OldValue is ConfigurationViewModel oldViewModel)
                    oldViewModel.Finished -= OnFinished;
                if (e.NewValue is ConfigurationViewModel newViewModel)
                    newViewModel.Finished += OnFinished;
            };
        }

        private void OnFinished(object sender, bool result)
        {
            DialogResult = result;
        }

        // A PasswordBox can't be bound, so the passwords are handed to the view model here.
        private ConfigurationViewModel ViewModel => (ConfigurationViewModel)DataContext;

        private void OnDatabaseWachtwoordChanged(object sender, RoutedEventArgs e) => ViewModel.DatabaseWachtwoord = databaseWachtwoord.Password;

        private void OnAdminWachtwoordChanged(object sender, RoutedEventArgs e) => ViewModel.AdminWachtwoord = adminWachtwoord.Password;

        private void OnNieuwAdminWachtwoordChanged(object sender, RoutedEventArgs e) => ViewModel.NieuwAdminWachtwoord = nieuwAdminWachtwoord.Password;
    }
}
