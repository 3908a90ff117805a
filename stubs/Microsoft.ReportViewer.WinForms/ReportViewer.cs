// Stand-in for Microsoft.Reporting.WinForms.ReportViewer (Microsoft.ReportViewer.WinForms),
// which is not served here. A Windows Forms control that shows the processed local report in
// its plainest form: the title and parameters, then one grid per data set of the definition.
// Processing errors are shown in the control, as the real viewer does.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.Reporting.WinForms
{
    public class ReportViewer : UserControl
    {
        private readonly FlowLayoutPanel page;
        private DisplayMode displayMode = DisplayMode.Normal;

        public ReportViewer()
        {
            LocalReport = new LocalReport();
            ProcessingMode = ProcessingMode.Local;
            DocumentMapWidth = 100;
            page = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false };
            Controls.Add(page);
        }

        public LocalReport LocalReport { get; private set; }
        public ProcessingMode ProcessingMode { get; set; }
        public int DocumentMapWidth { get; set; }
        public bool DocumentMapCollapsed { get; set; }
        public DisplayMode DisplayMode { get { return displayMode; } }
        public bool ShowDocumentMapButton { get; set; }
        public ZoomMode ZoomMode { get; set; }
        public int ZoomPercent { get; set; } = 100;

        public event EventHandler<ReportErrorEventArgs> ReportError;
        public event EventHandler<RenderingCompleteEventArgs> RenderingComplete;
        public event EventHandler<ReportExportEventArgs> ReportExport;
        public event EventHandler<SortEventArgs> Sort;

        public void SetDisplayMode(DisplayMode mode)
        {
            displayMode = mode;
        }

        public void Reset()
        {
            LocalReport = new LocalReport();
            page.Controls.Clear();
        }

        /// <summary>Empties the view; the report definition and its data sources stay.</summary>
        public void Clear()
        {
            page.Controls.Clear();
        }

        public void RefreshReport()
        {
            page.SuspendLayout();
            page.Controls.Clear();
            try
            {
                IList<KeyValuePair<string, string>> values = LocalReport.ParameterValues();
                IList<DataTable> tables = LocalReport.ProcessDataSets();
                AddLabel(LocalReport.DisplayName, new Font(Font, FontStyle.Bold));
                foreach (KeyValuePair<string, string> p in values)
                    AddLabel(p.Key + ": " + p.Value, Font);
                foreach (DataTable table in tables)
                {
                    var grid = new DataGridView
                    {
                        ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false,
                        Width = System.Math.Max(200, ClientSize.Width - 30), Height = 60 + 22 * table.Rows.Count,
                        Name = table.TableName, DataSource = table
                    };
                    page.Controls.Add(grid);
                }
            }
            catch (LocalProcessingException ex)
            {
                var error = new ReportErrorEventArgs(ex);
                ReportError?.Invoke(this, error);
                if (!error.Handled)
                    AddLabel(ex.Message + (ex.InnerException == null ? "" : " " + ex.InnerException.Message), Font);
            }
            page.ResumeLayout();
            RenderingComplete?.Invoke(this, new RenderingCompleteEventArgs(null));
        }

        private void AddLabel(string text, Font font)
        {
            page.Controls.Add(new Label { AutoSize = true, Text = text ?? "", Font = font });
        }
    }
}
