using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Xml.Serialization;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The table of invoice lines for one detail level: row 0 holds the column headings, the
    /// rows after it the expressions of a line.
    /// </summary>
    [Serializable]
    public class FactuurniveauReport : INotifyPropertyChanged
    {
        private int factuurniveauID;

        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        [XmlAttribute]
        public int FactuurniveauID
        {
            get { return factuurniveauID; }
            set
            {
                factuurniveauID = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("FactuurniveauID"));
            }
        }

        [XmlArray("Columns")]
        [XmlArrayItem("Column", Type = typeof(TableColumn))]
        public ObservableCollection<TableColumn> Columns { get; set; } = new ObservableCollection<TableColumn>();

        [XmlArray("Rows")]
        [XmlArrayItem("Row", Type = typeof(TableRow))]
        public ObservableCollection<TableRow> Rows { get; set; } = new ObservableCollection<TableRow>();

        /// <summary>
        /// The texts of the visible columns, row by row, with their row and column index set;
        /// the heading row counts as heading, the other rows as line expressions.
        /// </summary>
        [XmlIgnore]
        public List<ReportText> Elements
        {
            get
            {
                var result = new List<ReportText>();
                for (var rowIndex = 0; rowIndex < Rows.Count; rowIndex++)
                {
                    var columnIndex = 0;
                    for (var cellIndex = 0; cellIndex < Columns.Count; cellIndex++)
                    {
                        if (!Columns[cellIndex].IsVisible)
                            continue;

                        var element = Rows[rowIndex].Elements[cellIndex];
                        element.ReportTextType = rowIndex == 0 ? ReportTextType.FactuurregelKop : ReportTextType.FactuurregelExpression;
                        element.RowIndex = rowIndex;
                        element.ColumnIndex = columnIndex++;
                        result.Add(element);
                    }
                }
                return result;
            }
        }

        public List<ReportText> GetRowElements(int rowIndex)
        {
            return Elements.Where(e => e.RowIndex == rowIndex).ToList();
        }

        public ReportFont GetFont() => GetRegelsFont();

        public void SetFont(ReportFont font)
        {
            Elements.ForEach(e => e.SetFont(font));
        }

        public ReportFont GetHeaderFont() => GetRowElements(0).First().GetFont();

        public void SetHeaderFont(ReportFont font)
        {
            GetRowElements(0).ForEach(e => e.SetFont(font));
        }

        public ReportFont GetRegelsFont() => Elements.First(e => e.RowIndex > 0).GetFont();

        public void SetRegelsFont(ReportFont font)
        {
            Elements.Where(e => e.RowIndex > 0).ToList().ForEach(e => e.SetFont(font));
        }

        /// <summary>
        /// Called once the layout is read: a table stored without columns or rows gets empty
        /// ones.
        /// </summary>
        public void OnDeserialized(FactuurregelsReport factuurregelsReport)
        {
            Columns = Columns ?? new ObservableCollection<TableColumn>();
            Rows = Rows ?? new ObservableCollection<TableRow>();
        }
    }
}
