/*
 * Gives a line element two horizontal resize handles, one at each end, so a drag changes only its
 * width and, for the left end, its canvas left position. Each drag first fixes an automatic width
 * and then applies the base class's edge logic.
 */
using System.Windows;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace PM_Facturatie.Adorners;

public class LineResizeAdorner : ResizeAdornerBase
{
    private Thumb thumbLeft;
    private Thumb thumbRight;

    public LineResizeAdorner(UIElement adornedElement) : base(adornedElement)
    {
        InitThumb(ref thumbLeft, Cursors.SizeWE);
        InitThumb(ref thumbRight, Cursors.SizeWE);

        thumbLeft.DragStarted += OnDragStarted;
        thumbRight.DragStarted += OnDragStarted;

        thumbLeft.DragDelta += OnDragLeft;
        thumbRight.DragDelta += OnDragRight;
    }

    protected override Size ArrangeOverride(Size finalSize)
    {
        var width = AdornedElement.DesiredSize.Width;

        var tWidth = DesiredSize.Width;

        // Both handles are centred on the top edge, one at x = 0 and one at the element's desired
        // width.
        thumbLeft.Arrange(new Rect(-tWidth / 2, -ThumbHeight / 2, tWidth, ThumbHeight));
        thumbRight.Arrange(new Rect(width - tWidth / 2, -ThumbHeight / 2, tWidth, ThumbHeight));

        return finalSize;
    }
    
    private void OnDragLeft(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleLeft();
    }

    private void OnDragRight(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleRight();
    }
}
