using System;
using System.Windows;
using BRANODEX.CompositeControls.ViewModels;
using BRANODEX.Services;
using UserInterface.ViewModels;

namespace UserInterface.Windows
{
    /// <summary>
    /// The sign-in window: the login first and, when the database can be updated, the database
    /// conversion; a successful sign-in hands over to App.Login.
    /// </summary>
    public partial class LoginWindow : WindowBase
    {
        public LoginWindow()
        {
            InitializeComponent();
            GoToLogin();
        }

        public void GoToLogin()
        {
            var loginViewModel = new LoginViewModel();
            loginViewModel.LoggedIn += OnLoggedIn;
            loginViewModel.Canceled += (sender, e) => Close();
            DataContext = loginViewModel;
        }

        private void OnLoggedIn(object sender, EventArgs e)
        {
            if (DatabaseService.Current.IsDbUpdateAvailable)
            {
                var viewModel = new DatabaseConversieViewModel();
                viewModel.Activate();
                DataContext = viewModel;
                return;
            }

            ((App)Application.Current).Login(AuthenticationService.Current.Gebruiker);
        }
    }
}
