/*
 * Shows an invoice's printable UBL content in an embedded web browser and keeps it in step with
 * whichever FactuurViewModel is the data context. A change of data context moves the
 * PropertyChanged subscription from the old view model to the new one and renders its Factuur. A
 * later change of the Factuur property resets the tab control to its first tab and renders again.
 * Unloading detaches the handler and tells the view model.
 */
using PM_Facturatie.ViewModels;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FactuurView.xaml
    /// </summary>
    public partial class FactuurView : UserControl
    {
        private FactuurViewModel viewModel;

        public FactuurView()
        {
            InitializeComponent();
            DataContextChanged += OnDataContextChanged;
            Unloaded += OnUnloaded;
        }

        /// <summary>
        /// A DataContext that is not a FactuurViewModel leaves the field null, so later property
        /// changes and unloading then do nothing.
        /// </summary>
        private void OnDataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            if (viewModel != null)
            {
                viewModel.PropertyChanged -= OnFactuurViewModelPropertyChanged;
            }
            viewModel = DataContext as FactuurViewModel;
            if (viewModel is null)
            {
                return;
            }
            // A new view model is subscribed here after the one it replaced has been unsubscribed.
            viewModel.PropertyChanged += OnFactuurViewModelPropertyChanged;
            LoadUbl(viewModel.Factuur);
        }

        private void OnFactuurViewModelPropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            if (e.PropertyName == "Factuur")
            {
                tabControl.SelectedIndex = 0;
                LoadUbl(viewModel.Factuur);
            }
        }

        /// <summary>
        /// Empty or null print data is skipped, so the browser keeps showing whatever it last
        /// rendered.
        /// </summary>
        private void LoadUbl(BRANODEX.Facturatie.Domain.Factuur factuur)
        {
            if (string.IsNullOrEmpty(factuur.PrintUblData))
            {
                return;
            }
            ctrlWebBrowser.NavigateToString(factuur.PrintUblData);
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            if (viewModel is null)
            {
                return;
            }
            viewModel.PropertyChanged -= OnFactuurViewModelPropertyChanged;
            viewModel.OnUnloaded();
        }
    }
}
