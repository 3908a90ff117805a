/*
 * Caps the height of an expanded row-details panel in the accounts grid so that at least two rows
 * of the grid stay in view. When a row's details become visible, that panel is remembered and
 * sized. Each later resize of the grid applies the cap again to the same panel, so the limit
 * follows the grid's size.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.Controls;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Interaction logic for AddAccountsDialog.xaml
    /// </summary>
    public partial class AddAccountsDialog : UserControl
    {
        /// <summary>
        /// Holds the last details panel that was made visible. It is not cleared when those details
        /// collapse, so later resizes keep re-capping it.
        /// </summary>
        FrameworkElement _visibleDetailsElement;

        public AddAccountsDialog()
        {
            InitializeComponent();

            AccountsDataGrid.RowDetailsVisibilityChanged += AccountsDataGridOnRowDetailsVisibilityChanged;
            AccountsDataGrid.SizeChanged += AccountsDataGridOnSizeChanged;
        }

        void AccountsDataGridOnSizeChanged(object sender, System.Windows.SizeChangedEventArgs eventArgs)
        {
            if (_visibleDetailsElement == null)
            {
                return;
            }

            SetDetailsElementMaximumHeight(_visibleDetailsElement);
        }

        void AccountsDataGridOnRowDetailsVisibilityChanged(object sender, System.Windows.Controls.DataGridRowDetailsEventArgs eventArgs)
        {
            if (eventArgs.Row.DetailsVisibility != System.Windows.Visibility.Visible)
            {
                return;
            }

            // The panel is stored before it is sized so the resize handler can apply the cap again
            // later.
            _visibleDetailsElement = eventArgs.DetailsElement;
            SetDetailsElementMaximumHeight(eventArgs.DetailsElement);
        }

        void SetDetailsElementMaximumHeight(FrameworkElement detailsElement)
        {
            if (detailsElement == null)
            {
                throw new ArgumentNullException(nameof(detailsElement));
            }

            const int RowDetailsMinRows = 2;
            const int LineHeight = 20;

            double setMinNumberOfRowsHeight = RowDetailsMinRows * LineHeight;

            double gridHeight = AccountsDataGrid.ActualHeight;
            double columnHeaderHeight = AccountsDataGrid.ColumnHeaderHeight;
            double detailsElementMargin = (detailsElement.Margin.Top + detailsElement.Margin.Bottom);
            // Example: a grid 400 high with a 30 header and 10 of margin gives 400 − 30 − 20 − 40
            // − 10 = 300. A grid 100 high gives 0, which the check below raises to 40.
            double maxHeight = gridHeight - columnHeaderHeight - LineHeight - setMinNumberOfRowsHeight - detailsElementMargin;

            // Ensure maximum height is at least enough to display the minimum number of rows.
            if (maxHeight < setMinNumberOfRowsHeight)
            {
                maxHeight = setMinNumberOfRowsHeight;
            }

            detailsElement.MaxHeight = maxHeight;
        }
    }
}
