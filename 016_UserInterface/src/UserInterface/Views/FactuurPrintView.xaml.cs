/*
 * Keeps the tab control in step with its view model: whenever the view model reports that Factuur
 * changed, the first tab is selected, and on unload the handler is detached and the view model's
 * OnUnloaded is called.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using UserInterface.ViewModels;

namespace UserInterface.Views
{
    /// <summary>
    /// Interaction logic for FactuurPrintView.xaml
    /// </summary>
    public partial class FactuurPrintView : UserControl
    {
        /// <summary>
        /// Holds the view model last taken from DataContext, so OnUnloaded detaches from that same
        /// instance.
        /// </summary>
        private FactuurPrintViewModel viewModel;

        public FactuurPrintView()
        {
            InitializeComponent();

            this.DataContextChanged += OnDataContextChanged;
            this.Unloaded += OnUnloaded;
        }

        private void OnDataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            viewModel = this.DataContext as FactuurPrintViewModel;
            // A null DataContext or one of another type leaves the field null, so OnUnloaded then
            // does nothing.
            if (viewModel == null)
            {
                return;
            }

            viewModel.PropertyChanged += OnFactuurViewModelPropertyChanged;
        }

        private void OnFactuurViewModelPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == nameof(FactuurPrintViewModel.Factuur))
            {
                // A new Factuur resets the selection to the first tab.
                tabControl.SelectedIndex = 0;
            }
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            if (viewModel == null)
            {
                return;
            }

            // Detaching stops the view model's event from holding a reference to this unloaded
            // view.
            viewModel.PropertyChanged -= OnFactuurViewModelPropertyChanged;
            viewModel.OnUnloaded();
        }
    }
}
