/*
 * Passes the control's Loaded and Unloaded events on to the FacturatiesViewModel held in
 * DataContext, so the view model can react when the view appears or disappears.
 */
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FacturatiesView.xaml
    /// </summary>
    public partial class FacturatiesView : UserControl
    {
        public FacturatiesView()
        {
            InitializeComponent();

            Loaded += OnLoaded;
            Unloaded += OnUnloaded;
        }

        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            // A DataContext that is null or of another type makes the handler do nothing. The
            // check runs when the event fires, so the view model set at that moment is the one
            // notified.
            if (!(DataContext is FacturatiesViewModel viewModel))
            {
                return;
            }

            viewModel.OnLoaded();
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            if (!(DataContext is FacturatiesViewModel viewModel))
            {
                return;
            }

            viewModel.OnUnloaded();
        }
    }
}
