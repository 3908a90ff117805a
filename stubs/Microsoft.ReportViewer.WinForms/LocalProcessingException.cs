// Stand-in for Microsoft.Reporting.WinForms.ReportViewerException / LocalProcessingException
// (Microsoft.ReportViewer.WinForms), which are not served here.
using System;

namespace Microsoft.Reporting.WinForms
{
    [Serializable]
    public class ReportViewerException : Exception
    {
        public ReportViewerException(string message) : base(message) { }
        public ReportViewerException(string message, Exception inner) : base(message, inner) { }
    }

    [Serializable]
    public sealed class LocalProcessingException : ReportViewerException
    {
        public LocalProcessingException(string message) : base(message) { }
        public LocalProcessingException(string message, Exception inner) : base(message, inner) { }
    }
}
