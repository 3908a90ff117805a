using Microsoft.Reporting.WinForms;
using PM_Facturatie.MVVM;
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The overviews of registrations, open registrations, invoicings and agreements: the report of
    /// the view model, grouped by the main group and line grouping chosen above it.
    /// </summary>
    public partial class ReportRegistratiesView : UserControl
    {
        private ReportRegistratiesViewModelBase viewModel;

        public ReportRegistratiesView()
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
            viewModel = DataContext as ReportRegistratiesViewModelBase;
            LoadReport();
        }

        private void OnUnloaded(object sender, RoutedEventArgs e)
        {
            ApplicationState.Current.ReportViewerSettings.DisplayMode = reportViewer.DisplayMode;
            ApplicationState.Current.ReportViewerSettings.ZoomMode = reportViewer.ZoomMode;
            ApplicationState.Current.ReportViewerSettings.ZoomPercent = reportViewer.ZoomPercent;
        }

        private void OnGroeperingChanged(object sender, SelectionChangedEventArgs e)
        {
            LoadReport();
        }

        private void LoadReport()
        {
            if (viewModel == null || hoofdgroep == null || subgroep == null)
            {
                return;
            }
            reportViewer.Reset();
            reportViewer.ProcessingMode = ProcessingMode.Local;
            reportViewer.SetDisplayMode(ApplicationState.Current.ReportViewerSettings.DisplayMode);
            reportViewer.ZoomMode = ApplicationState.Current.ReportViewerSettings.ZoomMode;
            reportViewer.ZoomPercent = ApplicationState.Current.ReportViewerSettings.ZoomPercent;

            var groep = hoofdgroep.SelectedValue as string;
            var subgroepering = (Subgroepering)subgroep.SelectedValue;
            ReportConfiguration reportConfiguration = viewModel.GetReportConfiguration(groep, subgroepering);

            reportViewer.LocalReport.ReportEmbeddedResource = reportConfiguration.ReportResourceName;
            reportViewer.LocalReport.SetParameters(reportConfiguration.Parameters);
            reportViewer.LocalReport.DataSources.Add(reportConfiguration.DataSource);
            reportViewer.LocalReport.SubreportProcessing += (s, args) =>
                args.DataSources.Add(new ReportDataSource("DataSet", viewModel.CreateSubreportDataSource(args, groep, subgroepering)));

            reportViewer.RefreshReport();
        }
    }
}
