// Stand-in for Microsoft.Reporting.WinForms.ReportParameter (Microsoft.ReportViewer.WinForms),
// which is not served here: a named report parameter with its values.
using System.Collections.Specialized;

namespace Microsoft.Reporting.WinForms
{
    public sealed class ReportParameter
    {
        public ReportParameter() : this(null) { }

        public ReportParameter(string name)
        {
            Name = name;
            Values = new StringCollection();
            Visible = true;
        }

        public ReportParameter(string name, string value) : this(name, value, true) { }

        public ReportParameter(string name, string value, bool visible) : this(name)
        {
            Values.Add(value);
            Visible = visible;
        }

        public string Name { get; set; }
        public StringCollection Values { get; private set; }
        public bool Visible { get; set; }
    }
}
