/*
 * Describes a table-shaped report element whose Columns and Rows are saved to XML, and exposes a
 * flattened view of its visible cells through Elements. Borders, LineColor, GetRowElements and the
 * font methods all rebuild that view on each access. As a result they act only on cells in columns
 * marked visible.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    [Serializable()]
    public class FactuurtotaalReport : ReportElement, IReportFont
    {
        double width;
        double height;

        [XmlAttribute]
        [DefaultValue(0)]
        public double Width
        {
            get { return width; }
            set
            {
                width = value;
                RaisePropertyChanged("Width");
            }
        }

        [XmlAttribute]
        [DefaultValue(0)]
        public double Height
        {
            get { return height; }
            set
            {
                height = value;
                RaisePropertyChanged("Height");
            }
        }

        [XmlArray("Columns")]
        [XmlArrayItem("Column", Type = typeof(TableColumn))]
        public ObservableCollection<TableColumn> Columns { get; set; }

        [XmlArray("Rows")]
        [XmlArrayItem("Row", Type = typeof(TableRow))]
        public ObservableCollection<TableRow> Rows { get; set; }

        [XmlIgnore]
        public List<ReportText> Elements
        {
            get
            {
                var result = new List<ReportText>();
                // Each access rebuilds the list and writes type and position back into the stored
                // ReportText objects; every row needs an Elements entry at each visible column's
                // index.
                for (var rowIndex = 0; rowIndex < this.Rows.Count; rowIndex++)
                {
                    var tableRow = this.Rows[rowIndex];
                    // Counts visible columns only, so hidden ones leave no gap: with visibility
                    // true, false, true, cells 0 and 2 get ColumnIndex 0 and 1.
                    var columnIndex = 0;
                    for (var cellIndex = 0; cellIndex < this.Columns.Count; cellIndex++)
                    {
                        if (this.Columns[cellIndex].IsVisible)
                        {
                            var element = tableRow.Elements[cellIndex];

                            // A cell whose trimmed text starts with [= and ends with ] is marked
                            // as a formula; null or any other text is a plain text line.
                            element.ReportTextType = element.Text != null && element.Text.Trim().StartsWith("[=") && element.Text.Trim().EndsWith("]")
                                ? ReportTextType.VariabeleFormule
                                : ReportTextType.TekstRegel;

                            element.RowIndex = rowIndex;
                            element.ColumnIndex = columnIndex++;
                            result.Add(element);
                        }
                    }
                }
                return result;
            }
        }

        [XmlIgnore]
        public List<ReportBorder> Borders
        {
            get
            {
                // Union drops repeats under ReportBorder's default equality, so a border reached
                // from two cells is listed once.
                return this.Elements.Where(e => e.TopBorder != null)
                    .Select(e => e.TopBorder)
                    .Union(this.Elements.Where(e => e.BottomBorder != null)
                        .Select(e => e.BottomBorder)).ToList();
            }
        }

        [XmlIgnore]
        public string LineColor
        {
            // Reads only the first border and treats its color as the shared one, which the setter
            // keeps true; at least one border must exist.
            get { return Borders.First().Color; }
            set
            {
                Borders.ForEach(b => b.Color = value);
                RaisePropertyChanged("LineColor");
            }
        }

        public List<ReportText> GetRowElements(int rowIndex)
        {
            return this.Elements.Where(e => e.RowIndex == rowIndex).ToList();
        }

        public ReportFont GetFont()
        {
            // Takes the font of the first visible cell; SetFont gives every visible cell the same
            // font, while cells in hidden columns keep theirs.
            return this.Elements.First().GetFont();
        }

        public void SetFont(ReportFont font)
        {
            this.Elements.ForEach(e => e.SetFont(font));
        }
    }
}
