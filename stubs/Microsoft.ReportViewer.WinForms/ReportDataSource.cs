// Stand-in for Microsoft.Reporting.WinForms.ReportDataSource and ReportDataSourceCollection
// (Microsoft.ReportViewer.WinForms), which are not served here: a data set name of the report
// definition paired with the object that supplies its rows.
using System.Collections.ObjectModel;

namespace Microsoft.Reporting.WinForms
{
    public sealed class ReportDataSource
    {
        public ReportDataSource() { }

        public ReportDataSource(string name, object dataSourceValue)
        {
            Name = name;
            Value = dataSourceValue;
        }

        public string Name { get; set; }
        public object Value { get; set; }
    }

    public sealed class ReportDataSourceCollection : Collection<ReportDataSource>
    {
        public ReportDataSource this[string name]
        {
            get
            {
                foreach (ReportDataSource ds in this)
                    if (string.Equals(ds.Name, name, System.StringComparison.OrdinalIgnoreCase)) return ds;
                return null;
            }
        }
    }
}
