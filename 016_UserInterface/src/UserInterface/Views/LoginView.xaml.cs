using System.Windows;
using System.Windows.Controls;
using BRANODEX.CompositeControls.ViewModels;

namespace UserInterface.Views;

/// <summary>
/// Interaction logic for LoginView.xaml
/// </summary>
public partial class LoginView : UserControl
{
    public LoginView()
    {
        InitializeComponent();
        // Focus is set on Loaded because the password box cannot take focus before the view is
        // loaded; a pre-filled name moves the cursor straight to the password.
        Loaded += (sender, e) =>
        {
            if (!string.IsNullOrWhiteSpace(txtGebruikersnaam.Text) && string.IsNullOrWhiteSpace(txtPasswordBox.Password))
            {
                txtPasswordBox.Focus();
            }
        };
    }

    /// <summary>
    /// A PasswordBox can't be bound, so its SecureString is handed to the view model here.
    /// </summary>
    private void OnPasswordChanged(object sender, RoutedEventArgs e)
    {
        if (DataContext is LoginViewModel viewModel)
        {
            viewModel.SecurePassword = txtPasswordBox.SecurePassword;
        }
    }
}
