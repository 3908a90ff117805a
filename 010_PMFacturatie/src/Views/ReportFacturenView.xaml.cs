/*
 * Renders a local report whose resource name, parameters and data source come from the view
 * model's ReportConfiguration. Display mode and zoom come from the shared ApplicationState
 * settings, both at construction and on each load. They are written back on unload, so the next
 * report view opens with the user's last choices.
 */
using Microsoft.Reporting.WinForms;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    public partial class ReportFacturenView : UserControl
    {
        private ReportFacturenViewModel viewModel;

        public ReportFacturenView()
        {
            InitializeComponent();

            reportViewer.ProcessingMode = ProcessingMode.Local;
            reportViewer.SetDisplayMode(ApplicationState.Current.ReportViewerSettings.DisplayMode);
            reportViewer.ZoomMode = ApplicationState.Current.ReportViewerSettings.ZoomMode;
            reportViewer.ZoomPercent = ApplicationState.Current.ReportViewerSettings.ZoomPercent;

            Loaded += OnLoaded;
            Unloaded += OnUnloaded;
        }

        private void OnLoaded(object sender, RoutedEventArgs e)
        {
            viewModel = DataContext as ReportFacturenViewModel;
            LoadReport();
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            // Stores the user's current view choices so that the next load, here or in another
            // report view, starts from them.
            ApplicationState.Current.ReportViewerSettings.DisplayMode = reportViewer.DisplayMode;
            ApplicationState.Current.ReportViewerSettings.ZoomMode = reportViewer.ZoomMode;
            ApplicationState.Current.ReportViewerSettings.ZoomPercent = reportViewer.ZoomPercent;
        }

        private void LoadReport()
        {
            // Reset returns the viewer to its default state, so processing mode, display mode and
            // zoom must be applied again afterwards. Without it, a repeated load would add a
            // second data source to the old report.
            reportViewer.Reset();
            reportViewer.ProcessingMode = ProcessingMode.Local;
            reportViewer.SetDisplayMode(ApplicationState.Current.ReportViewerSettings.DisplayMode);
            reportViewer.ZoomMode = ApplicationState.Current.ReportViewerSettings.ZoomMode;
            reportViewer.ZoomPercent = ApplicationState.Current.ReportViewerSettings.ZoomPercent;

            ReportConfiguration reportConfiguration = viewModel.GetReportConfiguration();

            reportViewer.LocalReport.ReportEmbeddedResource = reportConfiguration.ReportResourceName;
            reportViewer.LocalReport.SetParameters(reportConfiguration.Parameters);
            reportViewer.LocalReport.DataSources.Add(reportConfiguration.DataSource);

            reportViewer.RefreshReport();
        }
    }
}
