/*
 * Lets the user resize a table report on a design surface by dragging thumbs. There is one thumb
 * on each row boundary along the left edge and one on each visible column boundary along the top
 * edge. InitThumbs builds a thumb per row and per visible column and redraws when a row Height or
 * a column Width changes. ArrangeOverride places the thumbs at cumulative sizes converted from
 * centimeters to pixels. Each drag start snapshots the current sizes, and each drag delta
 * recomputes the sizes from that snapshot: inner thumbs trade size between two neighbours, while
 * the last thumb changes the report's overall Height or Width.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace PM_Facturatie.Adorners
{
    public class FactuurtotaalResizeAdorner : ResizeAdornerBase
    {
        #region Private fields.
        /// <summary>
        /// Smallest size, in centimeters, a row or column can be dragged to; it also reserves room
        /// for the neighbour when a boundary moves.
        /// </summary>
        private const double MinColumnWidth = 0.3;
        private const double MinRowHeight = 0.3;
        
        /// <summary>
        /// The thumb lists run parallel to Rows and visibleColumns: the thumb at index i belongs to
        /// the row or column at index i, and the drag handlers find it with IndexOf.
        /// </summary>
        private List<Thumb> rowThumbs;
        private List<Thumb> columnThumbs;
        private List<TableColumn> visibleColumns;
        /// <summary>
        /// Sizes captured at drag start; every delta is computed from these rather than from the
        /// current sizes, so successive DragDelta events do not compound.
        /// </summary>
        private List<double> origRowHeights;
        private List<double> origColumnWidths;

        /// <summary>
        /// Null unless the adorned element's DataContext is a FactuurtotaalReport; the constructor,
        /// InitThumbs and ArrangeOverride all check for this first.
        /// </summary>
        private FactuurtotaalReport factuurtotaalReport 
        { 
            get
            {
                if (frameworkElement == null)
                    return null;

                if (frameworkElement.DataContext == null)
                    return null;
                
                return frameworkElement.DataContext as FactuurtotaalReport;
            }
            
        }
        #endregion

        #region Public constructor.
        public FactuurtotaalResizeAdorner(UIElement adornedElement)
            : base(adornedElement)
        {
            // Without a report the thumb lists stay null; ArrangeOverride returns early on the
            // same null check.
            if (this.factuurtotaalReport == null)
                return;

            this.rowThumbs = new List<Thumb>();
            this.columnThumbs = new List<Thumb>();

            InitThumbs();
        }
        #endregion

        #region Private method.
        private void InitThumbs()
        {
            // Old thumbs are removed from the visual children before the lists are cleared, so
            // rebuilding does not leave stale thumbs on screen.
            foreach (Thumb thumb in this.rowThumbs)
                this.visualChildren.Remove(thumb);
            
            foreach (Thumb thumb in this.columnThumbs)
                this.visualChildren.Remove(thumb);

            if (this.factuurtotaalReport == null)
                return;

            this.rowThumbs.Clear();
            this.columnThumbs.Clear();

            foreach (TableRow row in factuurtotaalReport.Rows)
            {
                Thumb thumb = null;
                InitThumb(ref thumb, Cursors.SizeNS);
                this.rowThumbs.Add(thumb);

                thumb.DragStarted += OnDragRowStarted;
                thumb.DragDelta += OnDragRow;

                // Any Height change on a row invalidates the adorner so the thumbs move with it.
                row.PropertyChanged += (s, e) =>
                {
                    if (e.PropertyName == "Height")
                        this.InvalidateVisual();
                };
            }

            // Hidden columns get no thumb; the visible subset is kept so that thumb index i maps
            // to visibleColumns[i] in the arrange and drag code.
            visibleColumns = factuurtotaalReport.Columns.Where(c => c.IsVisible).ToList();

            foreach (TableColumn column in visibleColumns)
            {
                Thumb thumb = null;
                InitThumb(ref thumb, Cursors.SizeWE);
                this.columnThumbs.Add(thumb);

                thumb.DragStarted += OnDragColumnStarted;
                thumb.DragDelta += OnDragColumn;

                column.PropertyChanged += (s, e) =>
                {
                    if (e.PropertyName == "Width")
                        this.InvalidateVisual();
                };
            }
        }
        #endregion

        #region Protected methods.
        /// <summary>
        /// Each thumb is a 10 by 10 pixel square centred on a boundary: row thumbs on the left
        /// edge, column thumbs on the top edge.
        /// </summary>
        protected override Size ArrangeOverride(Size finalSize)
        {
            if (this.factuurtotaalReport == null)
                return finalSize;

            double tableHeightCm = 0;
            for (int i = 0; i < this.rowThumbs.Count; i++)
            {
                TableRow row = this.factuurtotaalReport.Rows[i];
                // Inner thumbs sit at the running total of row heights, e.g. rows of 1 and 1.5 cm
                // put thumbs at 1 cm and 2.5 cm; the last thumb sits at the report Height instead
                // of at the sum.
                if (i < this.rowThumbs.Count - 1)
                {
                    tableHeightCm += row.Height;
                    this.rowThumbs[i].Arrange(new Rect(-5, UnitsConverter.CentimetersToPixels(tableHeightCm) - 5, 10, 10));
                }
                else //Last row.
                    this.rowThumbs[i].Arrange(new Rect(-5, UnitsConverter.CentimetersToPixels(this.factuurtotaalReport.Height) - 5, 10, 10));
            }

            double tableWidthCm = 0;
            for (int i = 0; i < this.columnThumbs.Count; i++)
            {
                TableColumn column = this.visibleColumns[i];
                if (i < this.columnThumbs.Count - 1)
                {
                    tableWidthCm += column.Width;
                    this.columnThumbs[i].Arrange(new Rect(UnitsConverter.CentimetersToPixels(tableWidthCm) - 5, -5, 10, 10));
                }
                else //Last column.
                    this.columnThumbs[i].Arrange(new Rect(UnitsConverter.CentimetersToPixels(this.factuurtotaalReport.Width) - 5, -5, 10, 10));
            }

            return finalSize;
        }

        protected void OnDragRowStarted(object sender, DragStartedEventArgs e)
        {
            base.OnDragStarted(sender, e);

            // Snapshot of all row heights, indexed like rowThumbs.
            this.origRowHeights = this.factuurtotaalReport.Rows.Select(r => r.Height).ToList();
        }

        private void OnDragRow(object sender, DragDeltaEventArgs args)
        {
            Thumb thumb = sender as Thumb;
            if (thumb == null)
                return;

            EnforceSize();

            // The thumb's position in rowThumbs selects the row it resizes.
            int iThumb = this.rowThumbs.IndexOf(thumb);
            TableRow currentRow = this.factuurtotaalReport.Rows[iThumb];
            if (iThumb < this.rowThumbs.Count - 1)
            {
                // An inner boundary may grow its row only until the next row would drop below
                // MinRowHeight. For the thumb before the last, the limit is the report Height
                // minus all rows before the last two, minus MinRowHeight. For example, with rows
                // of 1, 1 and 1 cm in a 3 cm report, thumb 0 allows 1 + 1 - 0.3 = 1.7 and thumb 1
                // allows 3 - 1 - 0.3 = 1.7.
                double maxAllowedHeight = iThumb < this.rowThumbs.Count - 2 ? 
                    this.origRowHeights[iThumb] + this.origRowHeights[iThumb + 1] - MinRowHeight :
                    this.factuurtotaalReport.Height - this.origRowHeights.Take(this.origRowHeights.Count - 2).Sum() - MinRowHeight;

                double height = this.origRowHeights[iThumb] + UnitsConverter.PixelsToCentimeters(this.verticalChange);
                height = UnitsConverter.RoundCentimeters(height);
                // Rounded first, then clamped between MinRowHeight and maxAllowedHeight.
                height = Math.Max(Math.Min(height, maxAllowedHeight), MinRowHeight);
                currentRow.Height = height;

                // The next row absorbs the change so the pair keeps its drag-start total: dragging
                // thumb 0 from 1 cm to 1.5 cm leaves row 1 at 1 + 1 - 1.5 = 0.5 cm. For the thumb
                // before the last, no second row is changed here.
                if (iThumb < this.rowThumbs.Count - 2)
                    this.factuurtotaalReport.Rows[iThumb + 1].Height = UnitsConverter.RoundCentimeters(this.origRowHeights[iThumb + 1]) + this.origRowHeights[iThumb] - currentRow.Height;
                
            }
            else //Last row thumb
            {
                // The last thumb resizes the whole report, but never below the sum of the other
                // rows plus MinRowHeight.
                double minHeight = this.origRowHeights.Take(this.origRowHeights.Count - 1).Sum() + MinRowHeight;
                // Unlike the inner case, this starts from the base class's origPosition plus the
                // pixel change and converts to centimeters afterwards.
                double height = this.origPosition.Height + this.verticalChange;
                height = UnitsConverter.RoundCentimeters(UnitsConverter.PixelsToCentimeters(height));
                this.factuurtotaalReport.Height = Math.Max(height, minHeight);
            }
        }

        protected void OnDragColumnStarted(object sender, DragStartedEventArgs e)
        {
            base.OnDragStarted(sender, e);

            // Snapshot of the visible column widths, indexed like columnThumbs.
            this.origColumnWidths = this.visibleColumns.Select(c => c.Width).ToList();
        }

        /// <summary>
        /// Mirrors OnDragRow for columns, using horizontalChange, visibleColumns and
        /// MinColumnWidth.
        /// </summary>
        private void OnDragColumn(object sender, DragDeltaEventArgs args)
        {
            Thumb thumb = sender as Thumb;
            if (thumb == null)
                return;

            EnforceSize();

            int iThumb = this.columnThumbs.IndexOf(thumb);
            TableColumn currentColumn = this.visibleColumns[iThumb];
            if (iThumb < this.columnThumbs.Count - 1)
            {
                double maxAllowedWidth = iThumb < this.columnThumbs.Count - 2 ?
                    this.origColumnWidths[iThumb] + this.origColumnWidths[iThumb + 1] - MinColumnWidth :
                    this.factuurtotaalReport.Width - this.origColumnWidths.Take(this.origColumnWidths.Count - 2).Sum() - MinColumnWidth;

                double width = this.origColumnWidths[iThumb] + UnitsConverter.PixelsToCentimeters(this.horizontalChange);
                width = UnitsConverter.RoundCentimeters(width);
                width = Math.Max(Math.Min(width, maxAllowedWidth), MinColumnWidth);
                currentColumn.Width = width;

                // The next visible column takes up the difference so the pair keeps its drag-start
                // width; hidden columns are never touched.
                if (iThumb < this.columnThumbs.Count - 2)
                    this.visibleColumns[iThumb + 1].Width = UnitsConverter.RoundCentimeters(this.origColumnWidths[iThumb + 1]) + this.origColumnWidths[iThumb] - currentColumn.Width;

            }
            else //Last column thumb
            {
                // The last column thumb sets the report Width, floored at the other visible
                // columns plus MinColumnWidth.
                double minWidth = this.origColumnWidths.Take(this.origColumnWidths.Count - 1).Sum() + MinColumnWidth;
                double width = this.origPosition.Width + this.horizontalChange;
                width = UnitsConverter.RoundCentimeters(UnitsConverter.PixelsToCentimeters(width));
                this.factuurtotaalReport.Width = Math.Max(width, minWidth);
            }
        }
        #endregion
    }
}
