// Stand-in for the event argument types, Warning, RenderingExtension and ZoomMode of
// Microsoft.ReportViewer.WinForms, which is not served here.
using System;
using System.ComponentModel;

namespace Microsoft.Reporting.WinForms
{
    public enum ZoomMode { FullPage, PageWidth, Percent }

    public sealed class Warning
    {
        internal Warning(string message) { Message = message; }
        public string Message { get; private set; }
    }

    public sealed class RenderingExtension
    {
        internal RenderingExtension(string name) { Name = name; LocalizedName = name; }
        public string Name { get; private set; }
        public string LocalizedName { get; private set; }
    }

    public sealed class ReportErrorEventArgs : EventArgs
    {
        internal ReportErrorEventArgs(Exception exception) { Exception = exception; }
        public Exception Exception { get; private set; }
        public bool Handled { get; set; }
    }

    public sealed class RenderingCompleteEventArgs : EventArgs
    {
        internal RenderingCompleteEventArgs(Exception exception) { Exception = exception; Warnings = new Warning[0]; }
        public Exception Exception { get; private set; }
        public Warning[] Warnings { get; private set; }
    }

    public sealed class ReportExportEventArgs : CancelEventArgs
    {
        internal ReportExportEventArgs(RenderingExtension extension) { Extension = extension; }
        public RenderingExtension Extension { get; private set; }
    }

    public sealed class SortEventArgs : CancelEventArgs
    {
        internal SortEventArgs(string sortId, SortOrder sortDirection) { SortId = sortId; SortDirection = sortDirection; }
        public string SortId { get; private set; }
        public SortOrder SortDirection { get; private set; }
    }

    public enum SortOrder { Ascending, Descending }
}
