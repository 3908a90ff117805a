// Stand-in for the enums ProcessingMode and DisplayMode of Microsoft.ReportViewer.WinForms,
// which is not served here.
namespace Microsoft.Reporting.WinForms
{
    public enum ProcessingMode { Local, Remote }

    public enum DisplayMode { Normal, PrintLayout }
}
