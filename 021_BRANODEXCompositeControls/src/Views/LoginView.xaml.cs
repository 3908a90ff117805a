using System;
using System.Windows;
using BRANODEX.CompositeControls.ViewModels;

namespace BRANODEX.CompositeControls.Views
{
   /// <summary>
   /// Sign-in window for a LoginViewModel set as DataContext by the caller.
   /// </summary>
   public partial class LoginView : Window
   {
      public LoginView()
      {
         InitializeComponent();
         DataContextChanged += LoginView_DataContextChanged;
      }

      private void LoginView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
      {
         if (eventArgs.OldValue is LoginViewModel oldModel)
         {
            oldModel.LoggedIn -= Login_Closed;
            oldModel.Canceled -= Login_Closed;
         }

         if (eventArgs.NewValue is LoginViewModel newModel)
         {
            newModel.LoggedIn += Login_Closed;
            newModel.Canceled += Login_Closed;
         }
      }

      private void Login_Closed(object sender, EventArgs eventArgs)
      {
         Close();
      }

      /// <summary>
      /// A PasswordBox can't be bound, so its SecureString is handed to the view model here.
      /// </summary>
      private void PasswordBox_PasswordChanged(object sender, RoutedEventArgs eventArgs)
      {
         if (DataContext is LoginViewModel model)
         {
            model.SecurePassword = PasswordBox.SecurePassword;
         }
      }
   }
}
