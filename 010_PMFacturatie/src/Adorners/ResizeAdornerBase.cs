/*
 * Shared base for the resize adorners: it owns the visual collection holding the drag handles,
 * creates handles, and turns mouse movement into a new size and canvas position for the adorned
 * element. A drag begins in OnDragStarted, which fixes automatic sizes and records the element's
 * canvas bounds and the mouse position in screen coordinates. The Handle methods then rebuild size
 * and position from that snapshot plus the mouse's total offset since the drag began. Create picks
 * the subclass from the type of the element's DataContext.
 */
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.MVVM;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media;

namespace PM_Facturatie.Adorners;

public abstract class ResizeAdornerBase : Adorner
{
    protected const int ThumbWidth = 10;
    protected const int ThumbHeight = 10;

    protected VisualCollection visualChildren;

    protected FrameworkElement frameworkElement => AdornedElement as FrameworkElement;

    protected Rect origPosition;

    /// <summary>
    /// Total mouse travel since drag start in screen pixels, read live from the mouse rather than
    /// from the drag event, so every handler call recomputes from the start snapshot.
    /// </summary>
    protected double horizontalChange => PointToScreen(Mouse.GetPosition(this)).X - origMouseDownPoint.X;

    protected double verticalChange => PointToScreen(Mouse.GetPosition(this)).Y - origMouseDownPoint.Y;

    private Point origMouseDownPoint;

    public ResizeAdornerBase(UIElement adornedElement) : base(adornedElement)
    {
        // The collection parents each added thumb to this adorner; the overrides below expose it
        // so the thumbs are drawn and receive input.
        visualChildren = new VisualCollection(this);
    }

    protected void InitThumb(ref Thumb thumb, Cursor cursor)
    {
        // A reference that already holds a thumb is left alone, so each field gets at most one
        // handle.
        if (thumb != null)
        {
            return;
        }

        thumb = new Thumb
        {
            Width = ThumbWidth,
            Height = ThumbHeight,
            Opacity = 0.4,
            Cursor = cursor,
            Background = new SolidColorBrush(Colors.MediumBlue)
        };
        visualChildren.Add(thumb);
    }

    protected void OnDragStarted(object sender, DragStartedEventArgs e)
    {
        EnforceSize();
        // EnforceSize has just replaced any automatic Width or Height, so the snapshot holds real
        // numbers rather than NaN.
        origPosition = new Rect(Canvas.GetLeft(frameworkElement),
                                Canvas.GetTop(frameworkElement),
                                frameworkElement.Width,
                                frameworkElement.Height
                                );
        origMouseDownPoint = PointToScreen(Mouse.GetPosition(this));
    }

    protected void HandleTop()
    {
        // Dragging the top edge up gives a negative change, which grows the height. The top moves
        // by the same growth, so the bottom stays fixed: top 100, height 50, drag up 20 gives
        // height 70 and top 80. Height never drops below ThumbHeight, and at that floor the top
        // stops moving too.
        frameworkElement.Height = UnitsConverter.RoundPixels(Math.Max(origPosition.Height - verticalChange,
                                    ThumbHeight));
        Canvas.SetTop(frameworkElement, UnitsConverter.RoundPixels(origPosition.Top
                                                     - (frameworkElement.Height - origPosition.Height)));
    }

    protected void HandleLeft()
    {
        // Mirror of HandleTop on the horizontal axis: the left position shifts by the width growth
        // so the right edge stays fixed.
        frameworkElement.Width = UnitsConverter.RoundPixels(Math.Max(origPosition.Width - horizontalChange,
                                     ThumbWidth));
        Canvas.SetLeft(frameworkElement, UnitsConverter.RoundPixels(origPosition.Left
                                                  - (frameworkElement.Width - origPosition.Width)));
    }

    protected void HandleRight()
    {    
        // Right and bottom edges only change size, because the canvas position is the top-left
        // corner.
        frameworkElement.Width = UnitsConverter.RoundPixels(Math.Max(origPosition.Width + horizontalChange, ThumbWidth));        
    }

    protected void HandleBottom()
    {
        frameworkElement.Height = UnitsConverter.RoundPixels(Math.Max(origPosition.Height + verticalChange,
                                    ThumbHeight));
    }

    protected void EnforceSize()
    {
        if (frameworkElement == null)
        {
            return;
        }

        // Equals is used because NaN == NaN is false while Double.NaN.Equals(Double.NaN) is true.
        // An automatic (NaN) size is replaced by the measured size so the size arithmetic works.
        if (frameworkElement.Width.Equals(Double.NaN))
        {
            frameworkElement.Width = frameworkElement.DesiredSize.Width;
        }
        if (frameworkElement.Height.Equals(Double.NaN))
        {
            frameworkElement.Height = frameworkElement.DesiredSize.Height;
        }
    }

    protected override int VisualChildrenCount
    {
        get
        {
            return visualChildren.Count;
        }
    }

    protected override Visual GetVisualChild(int index)
    {
        return visualChildren[index];
    }

    public static ResizeAdornerBase Create(FrameworkElement frameworkElement)
    {
        // Returns null when the DataContext is not a ReportElement. Otherwise the first matching
        // type in this order picks the adorner, and any other element gets the eight-handle
        // rectangle adorner.
        var reportElement = frameworkElement.DataContext as ReportElement;

        if (reportElement == null)
        {
            return null;
        }

        if (reportElement is ReportLine)
        {
            return new LineResizeAdorner(frameworkElement);
        }
        else if (reportElement is ReportVerticalLine)
        {
            return new VerticalLineResizeAdorner(frameworkElement);
        }
        else if (reportElement is ReportImage)
        {
            return new ImageResizeAdorner(frameworkElement);
        }
        else if (reportElement is FactuurregelsReport)
        {
            return new FactuurregelsResizeAdorner(frameworkElement);
        }
        else if (reportElement is FactuurtotaalReport)
        {
            return new FactuurtotaalResizeAdorner(frameworkElement);
        }

        return new RectangleResizeAdorner(frameworkElement);
    }
}
