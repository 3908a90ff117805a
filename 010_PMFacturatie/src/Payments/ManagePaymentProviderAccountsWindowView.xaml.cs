/*
 * Shows or hides the two context buttons of the entiteit list according to the window viewmodel's
 * active entiteit item. Handlers attach to whichever ManagePaymentProviderAccountsWindowViewModel
 * becomes the DataContext. When it raises PropertyChanging for
 * ActiveEntiteitPaymentProviderAccount, the handler is detached from the outgoing item. On
 * PropertyChanged the handler is attached to the incoming item and the buttons are refreshed.
 * Because of this, a change to the PaymentProviderAccount of the item currently selected also
 * refreshes the buttons.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Payments
{
    /// <summary>
    /// Represents the view of a <see cref="ManagePaymentProviderAccountsWindowViewModel"/>.
    /// </summary>
    public partial class ManagePaymentProviderAccountsWindowView : UserControl
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ManagePaymentProviderAccountsWindowView"/> class.
        /// </summary>
        public ManagePaymentProviderAccountsWindowView()
        {
            InitializeComponent();
            // Only event handlers are wired here. Button visibility is first recalculated when the
            // active entiteit item changes, not when the DataContext is set.
            DataContextChanged += ManagePaymentProviderAccountsWindowView_DataContextChanged;
        }

        private void ManagePaymentProviderAccountsWindowView_DataContextChanged(
            object sender,
            DependencyPropertyChangedEventArgs eventArgs)
        {
            // The `as` cast yields null for any other DataContext type, so such values are
            // ignored. Detaching from the old viewmodel stops it from updating this view after it
            // has been replaced.
            var oldViewModel = eventArgs.OldValue as ManagePaymentProviderAccountsWindowViewModel;
            if (oldViewModel != null)
            {
                oldViewModel.PropertyChanging -= ViewModel_PropertyChanging;
                oldViewModel.PropertyChanged -= ViewModel_PropertyChanged;
            }

            var newViewModel = eventArgs.NewValue as ManagePaymentProviderAccountsWindowViewModel;
            if (newViewModel != null)
            {
                newViewModel.PropertyChanging += ViewModel_PropertyChanging;
                newViewModel.PropertyChanged += ViewModel_PropertyChanged;
            }
        }

        private void UpdateContextButtonsVisibility(ManagePaymentProviderAccountsWindowViewModel viewModel)
        {
            if (viewModel == null)
            {
                throw new ArgumentNullException(nameof(viewModel));
            }

            // With no active item both buttons are collapsed. With an active item, select is
            // always visible and remove is visible only while an account is linked.
            if (viewModel.ActiveEntiteitPaymentProviderAccount == null)
            {
                SelectAccountLinkButton.Visibility = Visibility.Collapsed;
                RemoveAccountLinkButton.Visibility = Visibility.Collapsed;
            }
            else
            {
                SelectAccountLinkButton.Visibility = Visibility.Visible;
                RemoveAccountLinkButton.Visibility = viewModel.ActiveEntiteitPaymentProviderAccount.PaymentProviderAccount != null ?
                    Visibility.Visible : Visibility.Collapsed;
            }
        }

        private void ActiveEntiteitPaymentProviderAccount_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            // Only changes to the item's PaymentProviderAccount property affect the buttons. Other
            // property names and other senders are ignored.
            var instance = sender as EntiteitPaymentProviderAccountViewModel;
            if (instance != null)
            {
                var viewModel = DataContext as ManagePaymentProviderAccountsWindowViewModel;
                if (viewModel != null)
                {
                    if (eventArgs.PropertyName == nameof(EntiteitPaymentProviderAccountViewModel.PaymentProviderAccount))
                    {
                        UpdateContextButtonsVisibility(viewModel);
                    }
                }
            }
        }

        private void ViewModel_PropertyChanging(object sender, PropertyChangingEventArgs eventArgs)
        {
            var viewModel = sender as ManagePaymentProviderAccountsWindowViewModel;
            if (viewModel != null)
            {
                // This runs while the property still holds the outgoing item, so that item can be
                // detached before the new value replaces it.
                if (eventArgs.PropertyName == nameof(viewModel.ActiveEntiteitPaymentProviderAccount))
                {
                    if (viewModel.ActiveEntiteitPaymentProviderAccount != null)
                    {
                        viewModel.ActiveEntiteitPaymentProviderAccount.PropertyChanged -=
                            ActiveEntiteitPaymentProviderAccount_PropertyChanged;
                    }
                }
            }
        }

        private void ViewModel_PropertyChanged(object sender, PropertyChangedEventArgs eventArgs)
        {
            var viewModel = sender as ManagePaymentProviderAccountsWindowViewModel;
            if (viewModel != null)
            {
                if (eventArgs.PropertyName == nameof(viewModel.ActiveEntiteitPaymentProviderAccount))
                {
                    // The new item is attached before the refresh, so later changes to its linked
                    // account keep the remove button in step.
                    if (viewModel.ActiveEntiteitPaymentProviderAccount != null)
                    {
                        viewModel.ActiveEntiteitPaymentProviderAccount.PropertyChanged +=
                            ActiveEntiteitPaymentProviderAccount_PropertyChanged;
                    }

                    UpdateContextButtonsVisibility(viewModel);
                }
            }
        }
    }
}
