// Stand-in for Microsoft.Office.Interop.Word (continued): typing a document through the Selection, as a report built in
// Word does it. The selection types, deletes and moves in the text of the active document (or, while the window shows
// the page footer, in the footer's text); a table is its cells in the text, separated by a tab and each row closed by
// a line end, and moving right out of the last cell adds a row, as in Word. Fonts, borders, tab stops and the view
// keep what is set on them and do not change the text.
using System;
using System.Collections.Generic;
using System.Linq;

namespace Microsoft.Office.Interop.Word
{
    public enum WdViewType { wdNormalView = 1, wdOutlineView = 2, wdPrintView = 3, wdPrintPreview = 4, wdMasterView = 5, wdWebView = 6, wdReadingView = 7 }

    public enum WdSeekView { wdSeekMainDocument = 0, wdSeekPrimaryHeader = 1, wdSeekPrimaryFooter = 4, wdSeekCurrentPageHeader = 9, wdSeekCurrentPageFooter = 10 }

    public enum WdParagraphAlignment { wdAlignParagraphLeft = 0, wdAlignParagraphCenter = 1, wdAlignParagraphRight = 2, wdAlignParagraphJustify = 3 }

    public enum WdUnderline { wdUnderlineNone = 0, wdUnderlineSingle = 1 }

    public enum WdColor { wdColorAutomatic = -16777216, wdColorBlack = 0, wdColorBlue = 16711680 }

    public enum WdFieldType { wdFieldPage = 33 }

    public enum WdBorderType { wdBorderTop = -1, wdBorderLeft = -2, wdBorderBottom = -3, wdBorderRight = -4, wdBorderHorizontal = -5, wdBorderVertical = -6 }

    public enum WdLineStyle { wdLineStyleNone = 0, wdLineStyleSingle = 1 }

    public enum WdTabAlignment { wdAlignTabLeft = 0, wdAlignTabCenter = 1, wdAlignTabRight = 2 }

    public enum WdTabLeader { wdTabLeaderSpaces = 0, wdTabLeaderDots = 1 }

    public enum WdBreakType { wdPageBreak = 7 }

    public partial class Application
    {
        private Window _activeWindow;

        public Window ActiveWindow => _activeWindow ?? (_activeWindow = new Window());

        public float CentimetersToPoints(float Centimeters) => Centimeters * 72f / 2.54f;
    }

    public class Window
    {
        public Window() { View = new View(); ActivePane = new Pane(View); }

        public Pane ActivePane { get; }

        public View View { get; }
    }

    public class Pane
    {
        internal Pane(View view) { View = view; }

        public View View { get; }
    }

    public class View
    {
        public WdViewType Type { get; set; } = WdViewType.wdPrintView;

        public WdSeekView SeekView { get; set; } = WdSeekView.wdSeekMainDocument;

        public bool TableGridlines { get; set; } = true;
    }

    public partial class Document
    {
        // The page footer's text, typed while the window shows the footer.
        internal readonly List<object> FooterParts = new List<object>();

        private Tables _tables;
        private Hyperlinks _hyperlinks;

        public Tables Tables => _tables ?? (_tables = new Tables(this));

        public Hyperlinks Hyperlinks => _hyperlinks ?? (_hyperlinks = new Hyperlinks(this));

        /// <summary>The footer's text as it reads.</summary>
        public string FooterText => Story.Text(FooterParts);
    }

    /// <summary>Text of a story (the document or its footer): strings and fields in reading order.</summary>
    internal static class Story
    {
        private static int Length(object part) => part is Field f ? f.Result.Text.Length : ((string)part).Length;

        internal static string Text(List<object> parts) => string.Concat(parts.Select(p => p is Field f ? f.Result.Text : (string)p));

        /// <summary>Puts a string or field at a position in the text; a position within a field's result means after it.</summary>
        internal static void Insert(List<object> parts, int position, object part)
        {
            var pos = 0;
            for (var i = 0; i < parts.Count; i++)
            {
                var len = Length(parts[i]);
                if (position == pos) { parts.Insert(i, part); return; }
                if (position < pos + len)
                {
                    if (parts[i] is string s)
                    {
                        parts[i] = s.Substring(0, position - pos);
                        parts.Insert(i + 1, s.Substring(position - pos));
                        parts.Insert(i + 1, part);
                    }
                    else parts.Insert(i + 1, part);
                    return;
                }
                pos += len;
            }
            parts.Add(part);
        }

        /// <summary>Removes the character at a position; a field there goes as a whole.</summary>
        internal static void RemoveAt(List<object> parts, int position)
        {
            var pos = 0;
            for (var i = 0; i < parts.Count; i++)
            {
                var len = Length(parts[i]);
                if (position < pos + len)
                {
                    if (parts[i] is string s) parts[i] = s.Remove(position - pos, 1);
                    else parts.RemoveAt(i);
                    return;
                }
                pos += len;
            }
        }
    }

    public partial class Selection
    {
        private Font _font;
        private ParagraphFormat _paragraphFormat;
        private Borders _borders;

        public Font Font => _font ?? (_font = new Font());

        public ParagraphFormat ParagraphFormat => _paragraphFormat ?? (_paragraphFormat = new ParagraphFormat());

        public Borders Borders => _borders ?? (_borders = new Borders());

        public Range Range => _application.ActiveDocument.Content;

        public SelectionFields Fields => new SelectionFields(this);

        /// <summary>The tables the selection is in (the one typed last).</summary>
        public Tables Tables => _application.ActiveDocument.Tables;

        private bool InFooter => _application.ActiveWindow.ActivePane.View.SeekView == WdSeekView.wdSeekCurrentPageFooter || _application.ActiveWindow.ActivePane.View.SeekView == WdSeekView.wdSeekPrimaryFooter;

        private List<object> Parts => InFooter ? _application.ActiveDocument.FooterParts : _application.ActiveDocument.Parts;

        private string CurrentText => Story.Text(Parts);

        /// <summary>Puts a string or field at the insertion point and moves past it.</summary>
        internal void Insert(object part)
        {
            var document = _application.ActiveDocument;
            var start = Math.Min(Start, CurrentText.Length);
            Story.Insert(Parts, start, part);
            var length = part is Field f ? f.Result.Text.Length : ((string)part).Length;
            if (!InFooter) document.Tables.Shift(start, length);
            Start = End = start + length;
            document.Saved = false;
        }

        public void TypeText(string Text) => Insert(Text ?? "");

        public void TypeParagraph() => Insert("\n");

        public void InsertBreak(object Type = null) => Insert("\f");

        public void TypeBackspace()
        {
            var start = Math.Min(Start, CurrentText.Length);
            if (start == 0) return;
            Story.RemoveAt(Parts, start - 1);
            if (!InFooter) _application.ActiveDocument.Tables.Shift(start - 1, -1);
            Start = End = start - 1;
        }

        /// <summary>Character moves; as in Word, a move without extending first collapses a selection. A cell move goes to
        /// the next cell, and out of the table's last cell it adds a row.</summary>
        public int MoveRight(object Unit = null, object Count = null, object Extend = null)
        {
            var count = Count == null ? 1 : Convert.ToInt32(Count);
            if (Unit != null && Convert.ToInt32(Unit) == (int)WdUnits.wdCell)
            {
                for (var i = 0; i < count; i++) NextCell();
                return count;
            }
            var length = CurrentText.Length;
            if (Extend != null && Convert.ToInt32(Extend) == (int)WdMovementType.wdExtend) End = Math.Min(length, End + count);
            else if (Start != End) Start = End;
            else Start = End = Math.Min(length, Start + count);
            return count;
        }

        public int MoveLeft(object Unit = null, object Count = null, object Extend = null)
        {
            var count = Count == null ? 1 : Convert.ToInt32(Count);
            if (Extend != null && Convert.ToInt32(Extend) == (int)WdMovementType.wdExtend) Start = Math.Max(0, Start - count);
            else if (Start != End) End = Start;
            else Start = End = Math.Max(0, Start - count);
            return count;
        }

        private void NextCell()
        {
            var text = CurrentText;
            var table = _application.ActiveDocument.Tables.At(Start);
            if (table == null) return;
            var next = text.IndexOfAny(new[] { '\t', '\n' }, Math.Min(Start, text.Length));
            if (text[next] == '\t' || next + 1 < table.End(text))
            {
                Start = End = next + 1;
                return;
            }
            Start = End = next + 1;
            Insert(new string('\t', table.Columns.Count - 1) + "\n");
            table.RowCount++;
            Start = End = next + 1;
        }

        /// <summary>Selects the row the insertion point is in, up to its line end.</summary>
        public void SelectRow()
        {
            var text = CurrentText;
            var start = Math.Min(Start, text.Length);
            Start = start == 0 ? 0 : text.LastIndexOf('\n', start - 1) + 1;
            var end = text.IndexOf('\n', start);
            End = end < 0 ? text.Length : end;
        }

        /// <summary>Selects the cell the insertion point is in.</summary>
        public void SelectCell()
        {
            var text = CurrentText;
            var start = Math.Min(Start, text.Length);
            Start = start == 0 ? 0 : text.LastIndexOfAny(new[] { '\t', '\n' }, start - 1) + 1;
            var end = text.IndexOfAny(new[] { '\t', '\n' }, start);
            End = end < 0 ? text.Length : end;
        }
    }

    /// <summary>Fields put in at the selection.</summary>
    public class SelectionFields
    {
        private readonly Selection _selection;

        internal SelectionFields(Selection selection) { _selection = selection; }

        /// <summary>A field of the given type; a page number shows the first page, as the stand-in has no pages.</summary>
        public Field Add(Range Range, object Type = null, object Text = null, object PreserveFormatting = null)
        {
            var type = Type == null ? "" : Enum.GetName(typeof(WdFieldType), Convert.ToInt32(Type))?.Substring("wdField".Length).ToUpperInvariant() ?? "";
            var field = new Field((type + " " + Convert.ToString(Text)).Trim(), type == "PAGE" ? "1" : "");
            _selection.Insert(field);
            return field;
        }
    }

    public class Font
    {
        public int Bold { get; set; }

        public int Italic { get; set; }

        public float Size { get; set; } = 11;

        public WdUnderline Underline { get; set; }

        public WdColor Color { get; set; } = WdColor.wdColorAutomatic;
    }

    public class ParagraphFormat
    {
        public WdParagraphAlignment Alignment { get; set; }

        public TabStops TabStops { get; } = new TabStops();
    }

    public class TabStops
    {
        private readonly List<TabStop> _stops = new List<TabStop>();

        public int Count => _stops.Count;

        public TabStop Add(float Position, object Alignment = null, object Leader = null)
        {
            var stop = new TabStop { Position = Position, Alignment = Alignment == null ? WdTabAlignment.wdAlignTabLeft : (WdTabAlignment)Convert.ToInt32(Alignment), Leader = Leader == null ? WdTabLeader.wdTabLeaderSpaces : (WdTabLeader)Convert.ToInt32(Leader) };
            _stops.Add(stop);
            return stop;
        }
    }

    public class TabStop
    {
        public float Position { get; set; }

        public WdTabAlignment Alignment { get; set; }

        public WdTabLeader Leader { get; set; }
    }

    public class Borders
    {
        private readonly Dictionary<WdBorderType, Border> _borders = new Dictionary<WdBorderType, Border>();

        public Border this[WdBorderType Index] => _borders.TryGetValue(Index, out var border) ? border : (_borders[Index] = new Border());
    }

    public class Border
    {
        public WdLineStyle LineStyle { get; set; } = WdLineStyle.wdLineStyleSingle;
    }

    /// <summary>The tables of a document; a table begins where the selection was when it was added.</summary>
    public class Tables
    {
        private readonly Document _document;
        private readonly List<Table> _tables = new List<Table>();

        internal Tables(Document document) { _document = document; }

        public int Count => _tables.Count;

        /// <summary>Counted from 1: the table typed last first, as the selection is in it.</summary>
        public Table this[int Index] => Enumerable.Reverse(_tables).ElementAt(Index - 1);

        /// <summary>An empty table at the selection, which goes to its first cell.</summary>
        public Table Add(Range Range, int NumRows, int NumColumns, object DefaultTableBehavior = null, object AutoFitBehavior = null)
        {
            var selection = _document.Application.Selection;
            var start = Math.Min(selection.Start, _document.Text.Length);
            var table = new Table(NumColumns) { Start = start };
            selection.Start = start;
            selection.Insert(string.Concat(Enumerable.Repeat(new string('\t', NumColumns - 1) + "\n", NumRows)));
            table.RowCount = NumRows;
            _tables.Add(table);
            selection.Start = selection.End = start;
            return table;
        }

        internal Table At(int position)
        {
            var text = _document.Text;
            return _tables.LastOrDefault(t => position >= t.Start && position < t.End(text));
        }

        /// <summary>Text put in or taken out before a table moves it.</summary>
        internal void Shift(int position, int length)
        {
            foreach (var table in _tables)
                if (position < table.Start) table.Start += length;
        }
    }

    public class Table
    {
        internal Table(int columns) { Columns = new Columns(columns); }

        internal int Start { get; set; }

        internal int RowCount { get; set; }

        public Columns Columns { get; }

        public bool ApplyStyleHeadingRows { get; set; } = true;

        public bool ApplyStyleLastRow { get; set; }

        public bool ApplyStyleFirstColumn { get; set; } = true;

        public bool ApplyStyleLastColumn { get; set; }

        /// <summary>Where the table's text ends: after its last row's line end.</summary>
        internal int End(string text)
        {
            var position = Start;
            for (var row = 0; row < RowCount; row++) position = text.IndexOf('\n', position) + 1;
            return position;
        }
    }

    public class Columns
    {
        private readonly Column[] _columns;

        internal Columns(int count) { _columns = Enumerable.Range(0, count).Select(_ => new Column()).ToArray(); }

        public int Count => _columns.Length;

        public Column Item(int Index) => _columns[Index - 1];
    }

    public class Column
    {
        public float PreferredWidth { get; set; }
    }

    /// <summary>Hyperlinks put in at the selection: a HYPERLINK field that shows its text.</summary>
    public class Hyperlinks
    {
        private readonly Document _document;

        internal Hyperlinks(Document document) { _document = document; }

        public Field Add(object Anchor, object Address = null, object SubAddress = null, object ScreenTip = null, object TextToDisplay = null)
        {
            var field = new Field("HYPERLINK \"" + Convert.ToString(Address) + "\"", Convert.ToString(TextToDisplay ?? Address));
            _document.Application.Selection.Insert(field);
            return field;
        }
    }
}
