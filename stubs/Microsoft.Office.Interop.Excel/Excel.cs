// Stand-in for Microsoft.Office.Interop.Excel (Office interop, not served here; there is no Excel and no
// COM on this machine). Workbooks live in memory; Open reads and SaveAs/Save write .xlsx files through
// ClosedXML (values, and of the formatting: bold, font size, merged cells and column widths). Application carries the
// ProgId, so CreateObject("Excel.Application") finds it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlFileFormat
    {
        xlWorkbookNormal = -4143
    }

    public enum Constants
    {
        xlBoth = 1,
        xlCenter = -4108
    }

    public enum XlBordersIndex
    {
        xlEdgeLeft = 7,
        xlEdgeTop = 8,
        xlEdgeBottom = 9,
        xlEdgeRight = 10
    }

    public enum XlLineStyle
    {
        xlContinuous = 1
    }

    public enum XlBorderWeight
    {
        xlThin = 2
    }

    /// <summary>The class behind Application, which code may also create by this name.</summary>
    public class ApplicationClass : Application
    {
    }

    [ProgId("Excel.Application")]
    public class Application
    {
        public Application()
        {
            Workbooks = new Workbooks();
        }

        public Workbooks Workbooks { get; private set; }
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; }
        public bool ScreenUpdating { get; set; }

        /// <summary>The cells of the active sheet of the workbook added last.</summary>
        public Range Cells { get { return ((Worksheet)Workbooks.Active.ActiveSheet).Cells; } }

        /// <summary>The rows, Rows["5:5"], and Range[cell1, cell2] of the active sheet.</summary>
        public Range Rows { get { return Cells.Rows; } }
        public Range Range { get { return Cells; } }

        /// <summary>The range last selected (Range.Select) on the active sheet.</summary>
        public object Selection { get { return ((Worksheet)Workbooks.Active.ActiveSheet).selection; } }

        public Window ActiveWindow { get { return activeWindow; } }
        private readonly Window activeWindow = new Window();

        public void Quit()
        {
            Workbooks.Clear();
        }
    }

    public class Workbooks : IEnumerable
    {
        private readonly List<Workbook> workbooks = new List<Workbook>();

        public int Count { get { return workbooks.Count; } }

        public Workbook Add(object Template = null)
        {
            Workbook workbook = Template is string ? Open((string)Template) : new Workbook(null);
            if (workbook.Sheets.Count == 0) workbook.Sheets.Add();
            if (!(Template is string)) workbooks.Add(workbook);
            return workbook;
        }

        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null,
            object WriteResPassword = null, object IgnoreReadOnlyRecommended = null, object Origin = null, object Delimiter = null, object Editable = null,
            object Notify = null, object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            if (!System.IO.File.Exists(Filename)) throw new COMException("'" + Filename + "' could not be found.");
            Workbook workbook = new Workbook(Filename);
            // Read through a stream, so a name such as .xls (written by SaveAs below) loads as well.
            using (FileStream stream = System.IO.File.OpenRead(Filename))
            using (XLWorkbook book = new XLWorkbook(stream))
            {
                foreach (IXLWorksheet sheet in book.Worksheets)
                {
                    Worksheet worksheet = workbook.Sheets.Add(sheet.Name);
                    foreach (IXLCell cell in sheet.CellsUsed())
                    {
                        object value = cell.Value;
                        if (value is DateTime) value = ((DateTime)value).ToOADate();
                        else if (value is bool || value is string) { }
                        else if (value != null) value = Convert.ToDouble(value);
                        if (value is string && ((string)value).Length == 0) continue;
                        worksheet.SetValue(cell.Address.RowNumber, cell.Address.ColumnNumber, value);
                    }
                }
            }
            workbooks.Add(workbook);
            return workbook;
        }

        internal void Clear()
        {
            workbooks.Clear();
        }

        internal Workbook Active { get { return workbooks[workbooks.Count - 1]; } }

        public IEnumerator GetEnumerator() { return workbooks.GetEnumerator(); }
    }

    public class Workbook
    {
        internal Workbook(string fullName)
        {
            FullName = fullName;
            Sheets = new Sheets();
        }

        public string FullName { get; private set; }
        public Sheets Sheets { get; private set; }
        public Sheets Worksheets { get { return Sheets; } }

        /// <summary>The first sheet, which is the active one of a new or opened workbook.</summary>
        public object ActiveSheet { get { return Sheets[1]; } }
        public bool Saved { get; set; }

        public void Save()
        {
            SaveAs(FullName);
        }

        public void SaveAs(object Filename, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, object AccessMode = null, object ConflictResolution = null,
            object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            string file = Convert.ToString(Filename);
            using (XLWorkbook book = new XLWorkbook())
            {
                foreach (Worksheet worksheet in Sheets)
                {
                    IXLWorksheet sheet = book.Worksheets.Add(worksheet.Name);
                    foreach (KeyValuePair<Tuple<int, int>, object> cell in worksheet.CellsWithValue)
                        sheet.Cell(cell.Key.Item1, cell.Key.Item2).Value = cell.Value;
                    foreach (KeyValuePair<Tuple<int, int>, Font> font in worksheet.fonts)
                    {
                        IXLFont style = sheet.Cell(font.Key.Item1, font.Key.Item2).Style.Font;
                        style.Bold = font.Value.Bold;
                        if (font.Value.Size > 0) style.FontSize = font.Value.Size;
                    }
                    foreach (Range range in worksheet.merged)
                        sheet.Range(range.Row, range.Column, range.LastRow, range.LastColumn).Merge();
                    if (worksheet.autoFit) sheet.ColumnsUsed().AdjustToContents();
                    foreach (KeyValuePair<int, double> width in worksheet.columnWidths)
                        sheet.Column(width.Key).Width = width.Value;
                }
                // Always .xlsx content; through a stream, so any FileFormat name (e.g. .xls) is written.
                using (FileStream stream = System.IO.File.Create(file))
                    book.SaveAs(stream);
            }
            FullName = file;
            Saved = true;
        }

        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            if (SaveChanges is bool && (bool)SaveChanges) SaveAs(Filename is string ? Filename : FullName);
        }
    }

    public class Sheets : IEnumerable
    {
        private readonly List<Worksheet> sheets = new List<Worksheet>();

        public int Count { get { return sheets.Count; } }

        /// <summary>Sheet by 1-based number or by name.</summary>
        public Worksheet this[object Index]
        {
            get
            {
                if (Index is string) return sheets.First(s => s.Name == (string)Index);
                return sheets[Convert.ToInt32(Index) - 1];
            }
        }

        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            Worksheet sheet = new Worksheet(Before is string ? (string)Before : "Sheet" + (sheets.Count + 1));
            sheets.Add(sheet);
            return sheet;
        }

        public IEnumerator GetEnumerator() { return sheets.GetEnumerator(); }
    }

    public class Worksheet
    {
        internal readonly Dictionary<Tuple<int, int>, object> values = new Dictionary<Tuple<int, int>, object>();

        internal Worksheet(string name)
        {
            Name = name;
        }

        public string Name { get; set; }
        internal bool autoFit;
        internal Range selection;
        internal readonly Dictionary<Tuple<int, int>, Font> fonts = new Dictionary<Tuple<int, int>, Font>();
        internal readonly List<Range> merged = new List<Range>();
        internal readonly Dictionary<int, double> columnWidths = new Dictionary<int, double>();

        /// <summary>All cells of the sheet; Cells[row, column] is one cell.</summary>
        public Range Cells { get { return new Range(this, 1, 1, 1048576, 16384); } }

        public Range Columns { get { return Cells.Columns; } }

        /// <summary>Range["A1"], Range["A1:C3"] or Range[cell1, cell2].</summary>
        public Range Range { get { return Cells; } }

        /// <summary>The block from the first to the last cell that holds a value (A1 when the sheet is empty).</summary>
        public Range UsedRange
        {
            get
            {
                if (values.Count == 0) return new Range(this, 1, 1, 1, 1);
                return new Range(this, values.Keys.Min(k => k.Item1), values.Keys.Min(k => k.Item2), values.Keys.Max(k => k.Item1), values.Keys.Max(k => k.Item2));
            }
        }

        internal object GetValue(int row, int column)
        {
            object value;
            return values.TryGetValue(Tuple.Create(row, column), out value) ? value : null;
        }

        internal void SetValue(int row, int column, object value)
        {
            if (value == null || (value is string && ((string)value).Length == 0))
                values.Remove(Tuple.Create(row, column));
            else
                values[Tuple.Create(row, column)] = value is int || value is decimal || value is float || value is long || value is short ? Convert.ToDouble(value) : value is DateTime ? ((DateTime)value).ToOADate() : value;
        }

        internal Dictionary<Tuple<int, int>, object> CellsWithValue { get { return values; } }
    }

    public class Range : IEnumerable
    {
        private readonly Worksheet sheet;
        private readonly int firstRow, firstColumn, lastRow, lastColumn;

        internal Range(Worksheet sheet, int firstRow, int firstColumn, int lastRow, int lastColumn)
        {
            this.sheet = sheet;
            this.firstRow = firstRow;
            this.firstColumn = firstColumn;
            this.lastRow = lastRow;
            this.lastColumn = lastColumn;
        }

        /// <summary>
        /// [row, column] (1-based, relative to this range), ["A1"] / ["A1:B2"] (addresses on the sheet) or
        /// [range1, range2] (the block that spans both).
        /// </summary>
        public Range this[object Cell1, object Cell2 = null]
        {
            get
            {
                if (Cell1 is string)
                {
                    string[] parts = ((string)Cell1).Split(':');
                    Range first = Address(parts[0]);
                    return parts.Length == 1 ? first : Span(first, Address(parts[1]));
                }
                if (Cell1 is Range)
                    return Cell2 == null ? (Range)Cell1 : Span((Range)Cell1, (Range)Cell2);
                int row = Convert.ToInt32(Cell1);
                int column = Cell2 == null ? 1 : Convert.ToInt32(Cell2);
                return new Range(sheet, firstRow + row - 1, firstColumn + column - 1, firstRow + row - 1, firstColumn + column - 1);
            }
        }

        /// <summary>Cells[row, column] as Visual Basic reads and assigns it: the cell, or its value set.</summary>
        public object this[int RowIndex, int ColumnIndex]
        {
            get { return this[(object)RowIndex, (object)ColumnIndex]; }
            set { this[(object)RowIndex, (object)ColumnIndex].Value2 = value is Range ? ((Range)value).Value2 : value; }
        }

        /// <summary>Column widths of the sheet are fitted to the contents when the workbook is saved.</summary>
        public void AutoFit()
        {
            sheet.autoFit = true;
        }

        private Range Address(string address)
        {
            int column = 0, i = 0;
            address = address.Replace("$", "").ToUpperInvariant();
            for (; i < address.Length && char.IsLetter(address[i]); i++) column = column * 26 + (address[i] - 'A' + 1);
            int row = int.Parse(address.Substring(i));
            return new Range(sheet, row, column, row, column);
        }

        private Range Span(Range a, Range b)
        {
            return new Range(sheet, Math.Min(a.firstRow, b.firstRow), Math.Min(a.firstColumn, b.firstColumn), Math.Max(a.lastRow, b.lastRow), Math.Max(a.lastColumn, b.lastColumn));
        }

        public Range Cells { get { return this; } }
        public Range Rows { get { return this; } }
        public Range Columns { get { return new Range(sheet, firstRow, firstColumn, firstRow, lastColumn) { countColumns = true }; } }
        private bool countColumns;

        /// <summary>Rows in the range (or columns, for Columns).</summary>
        public int Count { get { return countColumns ? lastColumn - firstColumn + 1 : lastRow - firstRow + 1; } }
        public int Row { get { return firstRow; } }
        public int Column { get { return firstColumn; } }
        internal int LastRow { get { return lastRow; } }
        internal int LastColumn { get { return lastColumn; } }

        /// <summary>The whole columns of this range.</summary>
        public Range EntireColumn { get { return new Range(sheet, 1, firstColumn, 1048576, lastColumn); } }

        /// <summary>Bold and size are kept per cell and written to the file; colour is kept only.</summary>
        public Font Font { get { return new Font(this); } }
        public Interior Interior { get { return interior; } }
        private readonly Interior interior = new Interior();
        public Borders Borders { get { return borders; } }
        private readonly Borders borders = new Borders();
        public object HorizontalAlignment { get; set; }
        public object RowHeight { get; set; }

        /// <summary>Width of the columns of this range, written to the file.</summary>
        public object ColumnWidth
        {
            get { double w; return sheet.columnWidths.TryGetValue(firstColumn, out w) ? (object)w : null; }
            set { for (int c = firstColumn; c <= lastColumn; c++) sheet.columnWidths[c] = Convert.ToDouble(value); }
        }

        /// <summary>Makes this range the selection that Application.Selection returns.</summary>
        public object Select()
        {
            sheet.selection = this;
            return true;
        }

        /// <summary>The cells of this range become one merged cell in the file.</summary>
        public void Merge(object Across = null)
        {
            sheet.merged.Add(this);
        }

        internal IEnumerable<Tuple<int, int>> CellKeys()
        {
            for (int r = firstRow; r <= lastRow; r++)
                for (int c = firstColumn; c <= lastColumn; c++)
                    yield return Tuple.Create(r, c);
        }
        public Worksheet Worksheet { get { return sheet; } }

        /// <summary>One cell: its value; more cells: a 1-based object[rows, columns].</summary>
        public object Value2
        {
            get
            {
                if (firstRow == lastRow && firstColumn == lastColumn) return sheet.GetValue(firstRow, firstColumn);
                object[,] values = (object[,])Array.CreateInstance(typeof(object), new[] { lastRow - firstRow + 1, lastColumn - firstColumn + 1 }, new[] { 1, 1 });
                foreach (KeyValuePair<Tuple<int, int>, object> cell in sheet.CellsWithValue)
                {
                    if (cell.Key.Item1 >= firstRow && cell.Key.Item1 <= lastRow && cell.Key.Item2 >= firstColumn && cell.Key.Item2 <= lastColumn)
                        values[cell.Key.Item1 - firstRow + 1, cell.Key.Item2 - firstColumn + 1] = cell.Value;
                }
                return values;
            }
            set
            {
                object[,] values = value as object[,];
                for (int r = firstRow; r <= lastRow; r++)
                    for (int c = firstColumn; c <= lastColumn; c++)
                        sheet.SetValue(r, c, values == null ? value : values[values.GetLowerBound(0) + r - firstRow, values.GetLowerBound(1) + c - firstColumn]);
            }
        }

        public object Value
        {
            get { return Value2; }
            set { Value2 = value; }
        }

        public IEnumerator GetEnumerator()
        {
            for (int r = firstRow; r <= lastRow; r++)
                for (int c = firstColumn; c <= lastColumn; c++)
                    yield return new Range(sheet, r, c, r, c);
        }
    }

    public class Font
    {
        private readonly Range range;

        internal Font(Range range)
        {
            this.range = range;
        }

        public bool Bold
        {
            get { return First().Bold; }
            set { foreach (Font f in Each()) f.bold = value; }
        }

        public double Size
        {
            get { return First().size; }
            set { foreach (Font f in Each()) f.size = value; }
        }

        public object ColorIndex
        {
            get { return First().colorIndex; }
            set { foreach (Font f in Each()) f.colorIndex = value; }
        }

        private bool bold;
        private double size;
        private object colorIndex;

        private Font First()
        {
            Font f;
            return range.Worksheet.fonts.TryGetValue(Tuple.Create(range.Row, range.Column), out f) ? f : new Font(range);
        }

        private IEnumerable<Font> Each()
        {
            foreach (Tuple<int, int> key in range.CellKeys())
            {
                Font f;
                if (!range.Worksheet.fonts.TryGetValue(key, out f)) range.Worksheet.fonts[key] = f = new Font(range);
                yield return f;
            }
        }
    }

    public class Interior
    {
        public object ColorIndex { get; set; }
        public object Pattern { get; set; }
    }

    public class Border
    {
        public object LineStyle { get; set; }
        public object Weight { get; set; }
    }

    /// <summary>Borders[edge] is one edge; LineStyle and Weight set here apply to all four.</summary>
    public class Borders
    {
        private readonly Dictionary<XlBordersIndex, Border> edges = new Dictionary<XlBordersIndex, Border>();

        public Border this[XlBordersIndex Index]
        {
            get
            {
                Border b;
                if (!edges.TryGetValue(Index, out b)) edges[Index] = b = new Border();
                return b;
            }
        }

        public object LineStyle
        {
            get { return this[XlBordersIndex.xlEdgeBottom].LineStyle; }
            set { foreach (XlBordersIndex i in Enum.GetValues(typeof(XlBordersIndex))) this[i].LineStyle = value; }
        }

        public object Weight
        {
            get { return this[XlBordersIndex.xlEdgeBottom].Weight; }
            set { foreach (XlBordersIndex i in Enum.GetValues(typeof(XlBordersIndex))) this[i].Weight = value; }
        }
    }

    public class Window
    {
        public bool FreezePanes { get; set; }
    }
}
