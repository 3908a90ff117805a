using System.Windows;
using System.Windows.Controls;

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
}
