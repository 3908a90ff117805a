/*
 * Places drag handles for the table of a FactuurregelsReport and turns drags on them into row
 * heights and column widths in centimetres. Row handles sit on the left edge at each row boundary
 * of the current level, and column handles sit on the top edge at each visible column boundary.
 * The handles are rebuilt when the selected level changes or when any level's Elements change, and
 * they are moved when a row height or column width changes. A drag first records the original
 * sizes. Each later delta recomputes sizes from those originals plus the total mouse offset since
 * the drag began. Inner handles trade size between two neighbours, and the last handle resizes the
 * whole table.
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

namespace PM_Facturatie.Adorners;

public class FactuurregelsResizeAdorner : ResizeAdornerBase
{
    /// <summary>
    /// Smallest size in centimetres a row or column can be dragged down to; the same amount is also
    /// kept back for the neighbour when two sizes are traded.
    /// </summary>
    private const double MinColumnWidth = 0.3;
    private const double MinRowHeight = 0.3;

    /// <summary>
    /// Yields null both when nothing is adorned and when the DataContext is not a
    /// FactuurregelsReport, so callers need only one null check.
    /// </summary>
    private FactuurregelsReport FactuurregelsReport => frameworkElement == null
        ? null
        : frameworkElement.DataContext == null
        ? null
        : frameworkElement.DataContext as FactuurregelsReport
        ;

    public FactuurregelsResizeAdorner(UIElement adornedElement) : base(adornedElement)
    {
        // Without a current level there are no rows or columns, so the thumb lists stay empty and
        // no handles are made.
        if (FactuurregelsReport == null || FactuurregelsReport.CurrentFactuurniveauReport == null)
        {
            return;
        }

        rowThumbs = new List<Thumb>();
        columnThumbs = new List<Thumb>();

        // Switching the current level brings a different set of rows and columns, so the handles
        // are rebuilt.
        FactuurregelsReport.PropertyChanged += (s, e) =>
        {
            if (e.PropertyName == nameof(FactuurregelsReport.FactuurniveauID))
            {
                UpdateControl();
            }
        };

        // Subscribes on every level, not just the current one, so an Elements change on any level
        // rebuilds the handles.
        foreach (var factuurniveau in FactuurregelsReport.FactuurniveauReports)
        {
            factuurniveau.PropertyChanged += (s, e) =>
            {
                if (e.PropertyName == nameof(FactuurniveauReport.Elements))
                {
                    UpdateControl();
                }
            };
        }      

        InitThumbs();
    }

    private void UpdateControl()
    {
        InitThumbs();
        // Forces a new layout pass so ArrangeOverride places the freshly built thumbs.
        InvalidateVisual();
    }

    private readonly List<Thumb> rowThumbs = new List<Thumb>();
    private readonly List<Thumb> columnThumbs = new List<Thumb>();
    /// <summary>
    /// Snapshot of the current level's visible columns; columnThumbs[i] belongs to
    /// visibleColumns[i] because both are filled in the same loop, and hidden columns get no
    /// handle.
    /// </summary>
    private List<TableColumn> visibleColumns;

    private void InitThumbs()
    {
        // Old handles are taken off the visual tree first, so a rebuild leaves no stale ones
        // drawn.
        foreach (var thumb in rowThumbs)
        {
            visualChildren.Remove(thumb);
        }
        foreach (var thumb in columnThumbs)
        {
            visualChildren.Remove(thumb);
        }

        if (FactuurregelsReport == null || FactuurregelsReport.CurrentFactuurniveauReport == null)
        {
            return;
        }

        rowThumbs.Clear();
        columnThumbs.Clear();

        foreach (var row in FactuurregelsReport.CurrentFactuurniveauReport.Rows)
        {
            Thumb thumb = null;
            // A fresh null local is passed, so InitThumb always creates a new thumb here; it skips
            // only references that are already set.
            InitThumb(ref thumb, Cursors.SizeNS);
            rowThumbs.Add(thumb);
            thumb.DragStarted += OnDragRowStarted;
            thumb.DragDelta += OnDragRow;

            // A height change only moves the handles and does not rebuild them.
            row.PropertyChanged += (s, e) =>
            {
                if (e.PropertyName == nameof(TableRow.Height))
                {
                    InvalidateVisual();
                }
            };
        }

        visibleColumns = FactuurregelsReport.CurrentFactuurniveauReport.Columns.Where(c => c.IsVisible).ToList();
        foreach (var column in visibleColumns)
        {
            Thumb thumb = null;
            InitThumb(ref thumb, Cursors.SizeWE);
            columnThumbs.Add(thumb);
            thumb.DragStarted += OnDragColumnStarted;
            thumb.DragDelta += OnDragColumn;

            column.PropertyChanged += (s, e) =>
            {
                if (e.PropertyName == nameof(TableColumn.Width))
                {
                    InvalidateVisual();
                }
            };
        }
    }

    protected override Size ArrangeOverride(Size finalSize)
    {
        if (FactuurregelsReport == null || FactuurregelsReport.CurrentFactuurniveauReport == null)
        {
            return finalSize;
        }

        // Each handle sits on the running sum of sizes up to its boundary. For example, with row
        // heights 1, 2 and 3 cm the handles go at 1 and 3 cm, and the last one goes at the
        // report's own Height rather than at the 6 cm sum.
        var y = 0.0;
        for (var i = 0; i < rowThumbs.Count; i++)
        {
            var row = FactuurregelsReport.CurrentFactuurniveauReport.Rows[i];
            if (i < rowThumbs.Count - 1)
            {
                y += row.Height;
                // Centred on the left edge at x = -ThumbWidth / 2, and on the boundary converted
                // from centimetres to pixels.
                rowThumbs[i].Arrange(new Rect(-ThumbWidth / 2, UnitsConverter.CentimetersToPixels(y) - ThumbHeight / 2, ThumbWidth, ThumbHeight));
            }
            else
            {
                rowThumbs[i].Arrange(new Rect(-ThumbWidth / 2, UnitsConverter.CentimetersToPixels(FactuurregelsReport.Height) - ThumbHeight / 2, ThumbWidth, ThumbHeight));
            }
        }

        var x = 0.0;
        for (var i = 0; i < columnThumbs.Count; i++)
        {
            var column = visibleColumns[i];
            if (i < columnThumbs.Count - 1)
            {
                x += column.Width;
                columnThumbs[i].Arrange(new Rect(UnitsConverter.CentimetersToPixels(x) - ThumbWidth / 2, -ThumbHeight / 2, ThumbWidth, ThumbHeight));
            }
            else
            {
                columnThumbs[i].Arrange(new Rect(UnitsConverter.CentimetersToPixels(FactuurregelsReport.Width) - ThumbWidth / 2, -ThumbHeight / 2, ThumbWidth, ThumbHeight));
            }
        }

        return finalSize;
    }

    /// <summary>
    /// Row heights at drag start; every delta is applied to these, so repeated small moves do not
    /// pile up rounding.
    /// </summary>
    private List<double> origRowHeights;

    protected void OnDragRowStarted(object sender, DragStartedEventArgs e)
    {
        OnDragStarted(sender, e);
        origRowHeights = FactuurregelsReport.CurrentFactuurniveauReport.Rows.Select(r => r.Height).ToList();
    }

    private void OnDragRow(object sender, DragDeltaEventArgs args)
    {
        if (sender is not Thumb thumb)
        {
            return;
        }

        EnforceSize();

        var index = rowThumbs.IndexOf(thumb);
        if (index < rowThumbs.Count - 1)
        {
            // An inner pair keeps its combined height, so the upper row may grow until the lower
            // one has MinRowHeight left. For the handle above the last row, the limit is the
            // report height minus all rows before the pair. With rows 1, 2, 3 cm and Height 6,
            // handle 0 allows up to 2.7 cm and handle 1 allows up to 6 - 1 - 0.3 = 4.7 cm.
            var max = index < rowThumbs.Count - 2
                ? origRowHeights[index]
                    + origRowHeights[index + 1]
                    - MinRowHeight
                : FactuurregelsReport.Height
                    - origRowHeights.Take(origRowHeights.Count - 2).Sum()
                    - MinRowHeight
                ;
            // Dragging handle 0 down by 0.5 cm from a 1 cm row gives 1.5 cm, which the next line
            // keeps between MinRowHeight and max.
            var newHeight = UnitsConverter.RoundCentimeters(origRowHeights[index]
                            + UnitsConverter.PixelsToCentimeters(verticalChange));
            newHeight = Math.Max(Math.Min(newHeight, max), MinRowHeight);

            // The same height is written to row index in every level, so all levels share their
            // row heights; this needs each level to have at least as many rows as the current one.
            foreach (var f in FactuurregelsReport.FactuurniveauReports)
            {
                f.Rows[index].Height = newHeight;
                // The lower neighbour absorbs the difference (2 + 1 - 1.5 = 1.5 cm in the
                // example); for the handle above the last row no neighbour is written.
                if (index < rowThumbs.Count - 2)
                {
                    f.Rows[index + 1].Height = UnitsConverter.RoundCentimeters(origRowHeights[index + 1]
                        + origRowHeights[index]
                        - newHeight);
                }
            }
        }
        else
        {
            // The last handle resizes the table itself and cannot shrink it below all rows but the
            // last plus MinRowHeight (1 + 2 + 0.3 = 3.3 cm in the example). The new height starts
            // from the element's pixel height at drag start.
            var min = origRowHeights.Take(origRowHeights.Count - 1).Sum() + MinRowHeight;            
            var newHeight = UnitsConverter.RoundCentimeters(UnitsConverter.PixelsToCentimeters(origPosition.Height
                                       + verticalChange));
            FactuurregelsReport.Height = Math.Max(newHeight, min);
        }
    }

    private List<double> origColumnWidths;

    protected void OnDragColumnStarted(object sender, DragStartedEventArgs e)
    {
        OnDragStarted(sender, e);
        // Width snapshot taken in the same order as visibleColumns, so index lookups line up with
        // the thumbs.
        origColumnWidths = visibleColumns.Select(c => c.Width).ToList();
    }

    private void OnDragColumn(object sender, DragDeltaEventArgs args)
    {
        if (sender is not Thumb thumb)
        {
            return;
        }

        EnforceSize();

        var index = columnThumbs.IndexOf(thumb);
        var column = visibleColumns[index];

        // Same neighbour trade as for rows, but only the current level's visible columns change.
        if (index < columnThumbs.Count - 1)
        {
            var max = index < columnThumbs.Count - 2
                ? origColumnWidths[index]
                    + origColumnWidths[index + 1]
                    - MinColumnWidth
                : FactuurregelsReport.Width
                    - origColumnWidths.Take(origColumnWidths.Count - 2).Sum()
                    - MinColumnWidth
                ;
            var width = UnitsConverter.RoundCentimeters(origColumnWidths[index]
                           + UnitsConverter.PixelsToCentimeters(horizontalChange));
            width = Math.Max(Math.Min(width, max), MinColumnWidth);
            column.Width = width;
            if (index < columnThumbs.Count - 2)
            {
                visibleColumns[index + 1].Width = UnitsConverter.RoundCentimeters(origColumnWidths[index + 1])
                       + origColumnWidths[index]
                       - column.Width;
            }
        }
        else
        {
            // The last column handle changes the report Width, bounded below by all visible
            // columns but the last plus MinColumnWidth.
            var min = origColumnWidths.Take(origColumnWidths.Count - 1).Sum() + MinColumnWidth;            
            var width = UnitsConverter.RoundCentimeters(UnitsConverter.PixelsToCentimeters(origPosition.Width
                       + horizontalChange));
            FactuurregelsReport.Width = Math.Max(width, min);
        }
    }
}
