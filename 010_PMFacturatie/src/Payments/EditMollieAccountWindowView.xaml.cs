/*
 * Keeps two WPF PasswordBox controls and the view model's ApiKey and TestApiKey in sync in both
 * directions, because PasswordBox.Password is a plain CLR property and cannot be data-bound. Typed
 * text flows through the PasswordChanged handlers into the view model. View-model changes flow
 * back through its PropertyChanged event, which the view subscribes to whenever the DataContext
 * changes. On first load the boxes are filled from the view model, and on unload the control
 * detaches its own handlers.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Interaction logic for EditMollieAccountWindowView.xaml
    /// </summary>
    public partial class EditMollieAccountWindowView : UserControl
    {
        #region Construction and Destructions

        public EditMollieAccountWindowView()
        {
            InitializeComponent();

            // Loaded does the initial fill of the boxes. Unloaded tears down the handlers wired
            // here.
            Loaded += EditMollieAccountWindowView_Loaded;
            Unloaded += EditMollieAccountWindowView_Unloaded;

            // Without this subscription, values set on the view model in code (for example by
            // ReloadModel) would never reach the password boxes.
            DataContextChanged += EditMollieAccountWindowView_DataContextChanged;

            ApiKeyPasswordBox.PasswordChanged += ApiKeyPasswordBox_PasswordChanged;
            TestApiKeyPasswordBox.PasswordChanged += TestApiKeyPasswordBox_PasswordChanged;
        }

        #endregion Construction and Destructions

        #region Methods

        /// <summary>
        /// Copies the typed text into ApiKey. Nothing happens while the DataContext is not an
        /// EditMollieAccountWindowViewModel.
        /// </summary>
        private void ApiKeyPasswordBox_PasswordChanged(object sender, RoutedEventArgs eventArgs)
        {
            if (sender is PasswordBox passwordBox)
            {
                if (DataContext is EditMollieAccountWindowViewModel viewModel)
                {
                    viewModel.ApiKey = passwordBox.Password;
                }
            }
        }

        private void TestApiKeyPasswordBox_PasswordChanged(object sender, RoutedEventArgs eventArgs)
        {
            if (sender is PasswordBox passwordBox)
            {
                if (DataContext is EditMollieAccountWindowViewModel viewModel)
                {
                    viewModel.TestApiKey = passwordBox.Password;
                }
            }
        }

        /// <summary>
        /// Pushes ApiKey or TestApiKey changes from the view model into the matching box. Other
        /// property names fall through the switch untouched.
        /// </summary>
        private void DataContext_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            if (sender is EditMollieAccountWindowViewModel viewModel)
            {
                switch (eventArgs.PropertyName)
                {
                    case nameof(viewModel.ApiKey):
                        // Stops the round trip: typing sets ApiKey, which raises PropertyChanged
                        // back here. The box already holds that value, so it is not reassigned and
                        // does not raise PasswordChanged again.
                        if (!string.Equals(ApiKeyPasswordBox.Password, viewModel.ApiKey))
                        {
                            ApiKeyPasswordBox.Password = viewModel.ApiKey;
                        }

                        break;

                    case nameof(viewModel.TestApiKey):
                        if (!string.Equals(TestApiKeyPasswordBox.Password, viewModel.TestApiKey))
                        {
                            TestApiKeyPasswordBox.Password = viewModel.TestApiKey;
                        }

                        break;
                }
            }
        }

        #endregion Methods

        #region Event Handling

        private void EditMollieAccountWindowView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Detaching from the previous view model stops a replaced DataContext from still
            // writing into these boxes.
            if (eventArgs.OldValue is EditMollieAccountWindowViewModel oldViewModel)
            {
                oldViewModel.PropertyChanged -= DataContext_PropertyChanged;
            }

            if (eventArgs.NewValue is EditMollieAccountWindowViewModel newViewModel)
            {
                newViewModel.PropertyChanged += DataContext_PropertyChanged;
            }
        }

        private void EditMollieAccountWindowView_Loaded(object sender, RoutedEventArgs eventArgs)
        {
            // Unsubscribing itself makes the fill run only on the first Loaded event, so later
            // reloads of the control do not overwrite what the user typed.
            Loaded -= EditMollieAccountWindowView_Loaded;

            if (DataContext is EditMollieAccountWindowViewModel viewModel)
            {
                ApiKeyPasswordBox.Password = viewModel.ApiKey;
                TestApiKeyPasswordBox.Password = viewModel.TestApiKey;
            }
        }

        /// <summary>
        /// Removes the handlers this control attached to itself and its boxes. The PropertyChanged
        /// subscription on the current view model is not touched here.
        /// </summary>
        private void EditMollieAccountWindowView_Unloaded(object sender, RoutedEventArgs eventArgs)
        {
            TestApiKeyPasswordBox.PasswordChanged -= TestApiKeyPasswordBox_PasswordChanged;
            ApiKeyPasswordBox.PasswordChanged -= ApiKeyPasswordBox_PasswordChanged;

            DataContextChanged -= EditMollieAccountWindowView_DataContextChanged;

            Unloaded -= EditMollieAccountWindowView_Unloaded;
        }

        #endregion Event Handling
    }
}
