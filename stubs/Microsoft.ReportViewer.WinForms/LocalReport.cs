// Stand-in for Microsoft.Reporting.WinForms.LocalReport and ReportPageSettings
// (Microsoft.ReportViewer.WinForms), which are not served here. It loads the RDLC definition
// (embedded resource or file), checks parameters and data sources against it, hands the rows
// of each data set of the definition to the viewer and renders them (PDF through PDFsharp).
// Subreport definitions loaded by name get their rows through SubreportProcessing, with the
// parameter values that the main definition gives as text.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.Xml.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;
using PdfSharp.Snippets.Font;

namespace Microsoft.Reporting.WinForms
{
    public sealed class ReportPageSettings
    {
        internal ReportPageSettings(PaperSize paperSize, Margins margins)
        {
            PaperSize = paperSize;
            Margins = margins;
        }

        public PaperSize PaperSize { get; private set; }
        public Margins Margins { get; private set; }
        public bool IsLandscape { get { return PaperSize.Width > PaperSize.Height; } }
    }

    public sealed class LocalReport : IDisposable
    {
        private readonly Dictionary<string, XDocument> subreports = new Dictionary<string, XDocument>(StringComparer.OrdinalIgnoreCase);
        private string embeddedResource;
        private Assembly resourceAssembly;
        private string reportPath;
        private XDocument definition;
        private readonly Dictionary<string, ReportParameter> parameters = new Dictionary<string, ReportParameter>(StringComparer.OrdinalIgnoreCase);

        public LocalReport()
        {
            DataSources = new ReportDataSourceCollection();
        }

        public ReportDataSourceCollection DataSources { get; private set; }

        public event SubreportProcessingEventHandler SubreportProcessing;

        public void LoadReportDefinition(Stream report)
        {
            definition = LoadDefinition(report);
            embeddedResource = null;
            reportPath = null;
        }

        public void LoadSubreportDefinition(string reportName, Stream report)
        {
            subreports[reportName] = LoadDefinition(report);
        }

        public void ReleaseSandboxAppDomain() { }

        public void Dispose() { }

        public string DisplayName { get; set; }

        /// <summary>The resource is looked up in the assembly that sets this property, as the real viewer does.</summary>
        public string ReportEmbeddedResource
        {
            get { return embeddedResource; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                embeddedResource = value;
                resourceAssembly = Assembly.GetCallingAssembly();
                reportPath = null;
                definition = null;
            }
        }

        public string ReportPath
        {
            get { return reportPath; }
            set
            {
                reportPath = value;
                embeddedResource = null;
                definition = null;
            }
        }

        public void SetParameters(ReportParameter parameter)
        {
            SetParameters(new[] { parameter });
        }

        public void SetParameters(IEnumerable<ReportParameter> parameters)
        {
            var declared = Definition().Descendants().Where(e => e.Name.LocalName == "ReportParameter")
                .Select(e => (string)e.Attribute("Name")).ToList();
            foreach (ReportParameter p in parameters)
            {
                if (!declared.Contains(p.Name, StringComparer.OrdinalIgnoreCase))
                    throw new LocalProcessingException("An error occurred during local report processing.",
                        new ArgumentException(string.Format("An attempt was made to set a report parameter '{0}' that is not defined in this report.", p.Name)));
                this.parameters[p.Name] = p;
            }
        }

        public void Refresh()
        {
            definition = null;
        }

        public ReportPageSettings GetDefaultPageSettings()
        {
            XDocument def = Definition();
            int width = ToHundredthsInch(Value(def, "PageWidth"), 827);
            int height = ToHundredthsInch(Value(def, "PageHeight"), 1169);
            var margins = new Margins(ToHundredthsInch(Value(def, "LeftMargin"), 0), ToHundredthsInch(Value(def, "RightMargin"), 0),
                ToHundredthsInch(Value(def, "TopMargin"), 0), ToHundredthsInch(Value(def, "BottomMargin"), 0));
            return new ReportPageSettings(new PaperSize("Custom", width, height), margins);
        }

        /// <summary>
        /// Renders the processed report: the title, the parameters, the text boxes outside tables, then each data
        /// set with its column names and one line per row. PDF is written with PDFsharp on pages of the definition's size; any other format as text,
        /// the columns separated by tabs.
        /// </summary>
        public byte[] Render(string format, string deviceInfo, out string mimeType, out string encoding,
            out string fileNameExtension, out string[] streams, out Warning[] warnings)
        {
            var lines = new List<string> { DisplayName };
            IList<KeyValuePair<string, string>> parameterValues = ParameterValues();
            foreach (KeyValuePair<string, string> p in parameterValues)
                lines.Add(p.Key + ": " + p.Value);
            lines.AddRange(Texts(parameterValues));
            foreach (DataTable table in ProcessDataSets())
            {
                lines.Add("");
                lines.Add(table.TableName);
                lines.Add(string.Join("\t", table.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow row in table.Rows)
                    lines.Add(string.Join("\t", row.ItemArray.Select(v => Convert.ToString(v, CultureInfo.CurrentCulture))));
            }
            streams = new string[0];
            if (string.Equals(format, "PDF", StringComparison.OrdinalIgnoreCase))
            {
                mimeType = "application/pdf";
                encoding = null;
                fileNameExtension = "pdf";
                warnings = new Warning[0];
                return RenderPdf(lines);
            }
            mimeType = "text/plain";
            encoding = "utf-8";
            fileNameExtension = "txt";
            warnings = new[] { new Warning("The " + format + " format is rendered as text.") };
            return System.Text.Encoding.UTF8.GetBytes(string.Join(Environment.NewLine, lines) + Environment.NewLine);
        }

        /// <summary>The text boxes of the definition that stand outside tables, a paragraph as its lines: text as
        /// it stands and parameters by their value; other expressions have no value outside a data set.</summary>
        private IEnumerable<string> Texts(IList<KeyValuePair<string, string>> parameterValues)
        {
            foreach (XElement paragraph in Definition().Descendants().Where(e => e.Name.LocalName == "Paragraph"
                && !e.Ancestors().Any(a => a.Name.LocalName == "Tablix")))
            {
                var text = new System.Text.StringBuilder();
                foreach (XElement run in paragraph.Descendants().Where(e => e.Name.LocalName == "TextRun"))
                {
                    string value = Value(run, "Value") ?? "";
                    System.Text.RegularExpressions.Match parameter = System.Text.RegularExpressions.Regex.Match(value, @"^=Parameters!(\w+)\.Value$");
                    if (parameter.Success)
                        text.Append(parameterValues.FirstOrDefault(p => string.Equals(p.Key, parameter.Groups[1].Value, StringComparison.OrdinalIgnoreCase)).Value);
                    else if (!value.StartsWith("="))
                        text.Append(value);
                }
                if (text.ToString().Trim().Length > 0)
                    foreach (string line in text.ToString().Replace("\r\n", "\n").Split('\n'))
                        yield return line;
            }
        }

        /// <summary>The lines on pages of the definition's size and margins (at least half an inch), a row's columns
        /// spaced apart, a line too wide for the page carried on to the next at a space where it has one.</summary>
        private byte[] RenderPdf(IList<string> lines)
        {
            // Where the platform has no font (Linux), PDFsharp's own fonts are taken.
            if (GlobalFontSettings.FallbackFontResolver == null)
                GlobalFontSettings.FallbackFontResolver = new FailsafeFontResolver();
            ReportPageSettings settings = GetDefaultPageSettings();
            Func<int, double> points = hundredths => hundredths * 72.0 / 100;
            double left = Math.Max(36, points(settings.Margins.Left)), top = Math.Max(36, points(settings.Margins.Top));
            var font = new XFont("Arial", 9);
            var document = new PdfDocument();
            document.Info.Title = DisplayName ?? "";
            XGraphics graphics = null;
            PdfPage page = null;
            double y = 0;
            foreach (string line in lines)
            {
                string rest = (line ?? "").Replace("\t", "   ");
                do
                {
                    if (graphics == null || y + font.Height > page.Height.Point - Math.Max(36, points(settings.Margins.Bottom)))
                    {
                        graphics?.Dispose();
                        page = document.AddPage();
                        page.Width = XUnit.FromPoint(points(settings.PaperSize.Width));
                        page.Height = XUnit.FromPoint(points(settings.PaperSize.Height));
                        graphics = XGraphics.FromPdfPage(page);
                        y = top;
                    }
                    double width = page.Width.Point - left - Math.Max(36, points(settings.Margins.Right));
                    int length = rest.Length;
                    while (length > 1 && graphics.MeasureString(rest.Substring(0, length), font).Width > width)
                        length--;
                    int space = length < rest.Length ? rest.LastIndexOf(' ', length - 1) : -1;
                    if (space > 0)
                        length = space + 1;
                    graphics.DrawString(rest.Substring(0, length).TrimEnd(), font, XBrushes.Black, left, y + font.Height, XStringFormats.BottomLeft);
                    y += font.Height;
                    rest = rest.Substring(length);
                } while (rest.Length > 0);
            }
            graphics?.Dispose();
            using (var stream = new MemoryStream())
            {
                document.Save(stream, false);
                return stream.ToArray();
            }
        }

        /// <summary>Parameter values as set, in the order the definition declares them.</summary>
        internal IList<KeyValuePair<string, string>> ParameterValues()
        {
            var result = new List<KeyValuePair<string, string>>();
            foreach (XElement p in Definition().Descendants().Where(e => e.Name.LocalName == "ReportParameter"))
            {
                string name = (string)p.Attribute("Name");
                ReportParameter value;
                bool nullable = string.Equals(Value(p, "Nullable"), "true", StringComparison.OrdinalIgnoreCase)
                             || string.Equals(Value(p, "AllowBlank"), "true", StringComparison.OrdinalIgnoreCase);
                if (!parameters.TryGetValue(name, out value) && !nullable && p.Descendants().All(e => e.Name.LocalName != "DefaultValue"))
                    throw new LocalProcessingException(string.Format("The '{0}' parameter is missing a value", name));
                result.Add(new KeyValuePair<string, string>(name, value == null ? null : string.Join(", ", value.Values.Cast<string>())));
            }
            return result;
        }

        /// <summary>One table per data set of the definition, with its fields as columns, filled from the matching data source.</summary>
        internal IList<DataTable> ProcessDataSets()
        {
            var tables = new List<DataTable>();
            foreach (XElement ds in Definition().Descendants().Where(e => e.Name.LocalName == "DataSet"))
            {
                string name = (string)ds.Attribute("Name");
                ReportDataSource source = DataSources[name];
                if (source == null)
                    throw new LocalProcessingException(string.Format("A data source instance has not been supplied for the data source '{0}'.", name));
                var table = new DataTable(name);
                var fields = ds.Descendants().Where(e => e.Name.LocalName == "Field")
                    .Select(f => new { Name = (string)f.Attribute("Name"), DataField = Value(f, "DataField") ?? (string)f.Attribute("Name") }).ToList();
                foreach (var f in fields) table.Columns.Add(f.Name, typeof(object));
                IEnumerable list = source.Value == null ? null : ListBindingHelper.GetList(source.Value) as IEnumerable;
                if (list != null)
                {
                    foreach (object item in list)
                    {
                        PropertyDescriptorCollection props = TypeDescriptor.GetProperties(item);
                        DataRow row = table.NewRow();
                        foreach (var f in fields)
                        {
                            PropertyDescriptor pd = props.Find(f.DataField, true);
                            row[f.Name] = pd == null ? DBNull.Value : (pd.GetValue(item) ?? DBNull.Value);
                        }
                        table.Rows.Add(row);
                    }
                }
                tables.Add(table);
            }
            foreach (XElement sub in Definition().Descendants().Where(e => e.Name.LocalName == "Subreport"))
            {
                string reportName = Value(sub, "ReportName");
                XDocument subDefinition;
                if (reportName == null || !subreports.TryGetValue(reportName, out subDefinition)) continue;
                // The parameters the subreport declares; a value is known when the main report passes it as text.
                var passed = sub.Descendants().Where(e => e.Name.LocalName == "Parameter")
                    .ToDictionary(e => (string)e.Attribute("Name"), e => Value(e, "Value") != null && !Value(e, "Value").StartsWith("=") ? Value(e, "Value") : null, StringComparer.OrdinalIgnoreCase);
                var parameterInfos = subDefinition.Descendants().Where(e => e.Name.LocalName == "ReportParameter").Select(e => (string)e.Attribute("Name"))
                    .Union(passed.Keys, StringComparer.OrdinalIgnoreCase)
                    .Select(name => { string value; passed.TryGetValue(name, out value); return new ReportParameterInfo(name, new List<string> { value }); })
                    .ToList();
                var names = subDefinition.Descendants().Where(e => e.Name.LocalName == "DataSet").Select(e => (string)e.Attribute("Name")).ToList();
                var args = new SubreportProcessingEventArgs(reportName, new ReportParameterInfoCollection(parameterInfos), names);
                SubreportProcessing?.Invoke(this, args);
                foreach (ReportDataSource source in args.DataSources)
                {
                    var table = new DataTable(reportName + "." + source.Name);
                    IEnumerable list = source.Value == null ? null : ListBindingHelper.GetList(source.Value) as IEnumerable;
                    foreach (object item in list ?? new object[0])
                    {
                        PropertyDescriptorCollection props = TypeDescriptor.GetProperties(item);
                        if (table.Columns.Count == 0)
                            foreach (PropertyDescriptor pd in props) table.Columns.Add(pd.Name, typeof(object));
                        table.Rows.Add(props.Cast<PropertyDescriptor>().Select(pd => pd.GetValue(item) ?? DBNull.Value).ToArray());
                    }
                    tables.Add(table);
                }
            }
            return tables;
        }

        private XDocument Definition()
        {
            if (definition != null) return definition;
            Stream stream = null;
            if (!string.IsNullOrEmpty(reportPath) && File.Exists(reportPath))
                stream = File.OpenRead(reportPath);
            else if (!string.IsNullOrEmpty(embeddedResource) && resourceAssembly != null)
                stream = resourceAssembly.GetManifestResourceStream(embeddedResource);
            if (stream == null)
                throw new LocalProcessingException(string.Format("The report definition for report '{0}' has not been specified",
                    embeddedResource ?? reportPath ?? DisplayName));
            using (stream)
            {
                definition = LoadDefinition(stream);
            }
            return definition;
        }

        private static XDocument LoadDefinition(Stream stream)
        {
            try { return XDocument.Load(stream); }
            catch (System.Xml.XmlException ex) { throw new LocalProcessingException("The definition of the report is invalid.", ex); }
        }

        private static string Value(XContainer parent, string localName)
        {
            XElement e = parent.Descendants().FirstOrDefault(d => d.Name.LocalName == localName);
            return e == null ? null : e.Value;
        }

        private static int ToHundredthsInch(string size, int fallback)
        {
            if (string.IsNullOrEmpty(size)) return fallback;
            string unit = size.Length > 2 ? size.Substring(size.Length - 2) : "in";
            double value;
            if (!double.TryParse(size.Substring(0, size.Length - 2), NumberStyles.Float, CultureInfo.InvariantCulture, out value)) return fallback;
            switch (unit)
            {
                case "cm": return (int)Math.Round(value / 2.54 * 100);
                case "mm": return (int)Math.Round(value / 25.4 * 100);
                case "pt": return (int)Math.Round(value / 72 * 100);
                default: return (int)Math.Round(value * 100);
            }
        }
    }
}
