/*
 * Hosts a WinForms report viewer in local processing mode and keeps it in step with a
 * FactuurPreviewViewModel. When DataContext changes, the view moves its PropertyChanged
 * subscription to the new view model and builds a new ReportViewerService on the viewer's
 * LocalReport. After that, each change of ReportRdlcData prepares and refreshes the report. Loaded
 * and Unloaded set IsLoaded on the view model and restore or store the display mode and zoom in
 * the shared ApplicationState, so these settings carry over from one preview to the next.
 */
using PM_Facturatie.BusinessLogic;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Interaction logic for FactuurPreviewView.xaml
    /// </summary>
    public partial class FactuurPreviewView : UserControl
    {
        private ReportViewerService _reportViewerService;

        public FactuurPreviewView()
        {
            // Subscribing before InitializeComponent lets a DataContext assigned by the XAML
            // already reach the handler.
            DataContextChanged += FactuurPreviewView_DataContextChanged;
            Loaded += FactuurPreviewView_Loaded;
            Unloaded += FactuurPreviewView_Unloaded;

            InitializeComponent();

            // Local mode renders from LocalReport, which is the object each ReportViewerService is
            // built around.
            ReportViewer.ProcessingMode = Microsoft.Reporting.WinForms.ProcessingMode.Local;
        }

        private void FactuurPreviewView_Loaded(object sender, RoutedEventArgs eventArgs)
        {
            var viewModel = DataContext as FactuurPreviewViewModel;
            if (viewModel != null)
            {
                viewModel.IsLoaded = true;

                LoadReportViewerSettings();
            }
        }

        private void FactuurPreviewView_Unloaded(object sender, RoutedEventArgs eventArgs)
        {
            var viewModel = DataContext as FactuurPreviewViewModel;
            if (viewModel != null)
            {
                viewModel.IsLoaded = false;

                SaveReportViewerSettings();
            }
        }

        private void LoadReportViewerSettings()
        {
            // A setting is only written to the viewer when it differs from the stored value, so an
            // unchanged viewer is left alone.
            if (ReportViewer.DisplayMode != ApplicationState.Current.ReportViewerSettings.DisplayMode)
            {
                ReportViewer.SetDisplayMode(ApplicationState.Current.ReportViewerSettings.DisplayMode);
            }
            if (ReportViewer.ZoomMode != ApplicationState.Current.ReportViewerSettings.ZoomMode)
            {
                ReportViewer.ZoomMode = ApplicationState.Current.ReportViewerSettings.ZoomMode;
            }
            if (ReportViewer.ZoomPercent != ApplicationState.Current.ReportViewerSettings.ZoomPercent)
            {
                ReportViewer.ZoomPercent = ApplicationState.Current.ReportViewerSettings.ZoomPercent;
            }
        }

        private void SaveReportViewerSettings()
        {
            // The values are read back on Unloaded, so the next preview that loads starts with the
            // last display mode and zoom used.
            ApplicationState.Current.ReportViewerSettings.DisplayMode = ReportViewer.DisplayMode;
            ApplicationState.Current.ReportViewerSettings.ZoomMode = ReportViewer.ZoomMode;
            ApplicationState.Current.ReportViewerSettings.ZoomPercent = ReportViewer.ZoomPercent;
        }

        private void RefreshReport()
        {
            var viewModel = DataContext as FactuurPreviewViewModel;
            if (viewModel != null)
            {
                // This relies on _reportViewerService, which is created in the DataContext
                // handler. The invoice, the specification flag and the RDLC data are handed over
                // before the refresh, so that the refresh renders them.
                _reportViewerService.PrepareForRendering(viewModel.Factuur, viewModel.IsSpecificatie, viewModel.ReportRdlcData);

                ReportViewer.RefreshReport();
            }
        }

        private void FactuurPreviewViewModel_PropertyChanged(object sender, System.ComponentModel.PropertyChangedEventArgs eventArgs)
        {
            // Only a change to ReportRdlcData redraws the report. Changing Factuur or
            // IsSpecificatie alone has no visible effect until ReportRdlcData changes.
            if (eventArgs.PropertyName == nameof(FactuurPreviewViewModel.ReportRdlcData))
            {
                RefreshReport();
            }
        }

        private void FactuurPreviewView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            var oldViewModel = eventArgs.OldValue as FactuurPreviewViewModel;
            if (oldViewModel != null)
            {
                oldViewModel.PropertyChanged -= FactuurPreviewViewModel_PropertyChanged;
                // The service built for the previous view model is cleaned up before the field is
                // replaced below.
                _reportViewerService?.Cleanup();
            }

            var viewModel = eventArgs.NewValue as FactuurPreviewViewModel;
            if (viewModel != null)
            {
                viewModel.PropertyChanged += FactuurPreviewViewModel_PropertyChanged;
                // Each new view model gets its own service, wrapping the same LocalReport.
                _reportViewerService = new ReportViewerService(ReportViewer.LocalReport);
            }
        }
    }
}
