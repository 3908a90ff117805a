/*
 * Surrounds a rectangular element with eight resize handles, one at each corner and one at the
 * middle of each side, each with a cursor matching its direction. Every handle shares the base
 * class's drag-start handler, which records the starting bounds and mouse point. Each drag delta
 * then fixes automatic sizes and applies one or two of the base class's edge handlers. Corner
 * handles combine a vertical and a horizontal edge, so they resize both dimensions at once. The
 * left and top edges also shift the canvas position, which keeps the opposite edge in place.
 */
using System.Windows;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace PM_Facturatie.Adorners;

public class RectangleResizeAdorner : ResizeAdornerBase
{
    private Thumb thumbLeft;
    private Thumb thumbRight;
    private Thumb thumbTop;
    private Thumb thumbBottom;
    private Thumb thumbTopLeft;
    private Thumb thumbTopRight;
    private Thumb thumbBottomLeft;
    private Thumb thumbBottomRight;

    public RectangleResizeAdorner(UIElement adornedElement) : base(adornedElement)
    {
        InitThumb(ref thumbLeft, Cursors.SizeWE);
        InitThumb(ref thumbRight, Cursors.SizeWE);
        InitThumb(ref thumbTop, Cursors.SizeNS);
        InitThumb(ref thumbBottom, Cursors.SizeNS);
        InitThumb(ref thumbTopLeft, Cursors.SizeNWSE);
        InitThumb(ref thumbTopRight, Cursors.SizeNESW);
        InitThumb(ref thumbBottomLeft, Cursors.SizeNESW);
        InitThumb(ref thumbBottomRight, Cursors.SizeNWSE);

        // All eight share one drag-start handler, which snapshots the bounds and the mouse point
        // that every later delta is measured from.
        thumbLeft.DragStarted += OnDragStarted;
        thumbRight.DragStarted += OnDragStarted;
        thumbTop.DragStarted += OnDragStarted;
        thumbBottom.DragStarted += OnDragStarted;
        thumbTopLeft.DragStarted += OnDragStarted;
        thumbTopRight.DragStarted += OnDragStarted;
        thumbBottomLeft.DragStarted += OnDragStarted;
        thumbBottomRight.DragStarted += OnDragStarted;

        thumbLeft.DragDelta += OnDragLeft;
        thumbRight.DragDelta += OnDragRight;
        thumbTop.DragDelta += OnDragTop;
        thumbBottom.DragDelta += OnDragBottom;
        thumbTopLeft.DragDelta += OnDragTopLeft;
        thumbTopRight.DragDelta += OnDragTopRight;
        thumbBottomLeft.DragDelta += OnDragBottomLeft;
        thumbBottomRight.DragDelta += OnDragBottomRight;
    }

    protected override Size ArrangeOverride(Size finalSize)
    {
        // Positions come from the element's desired size, and each handle is centred on its point.
        // For example, for a 100 x 50 element and a 10 x 10 desired adorner size, the right-edge
        // handle's rect starts at (95, 20).
        double width = AdornedElement.DesiredSize.Width;
        double height = AdornedElement.DesiredSize.Height;
        double tWidth = DesiredSize.Width;
        double tHeight = DesiredSize.Height;

        thumbLeft.Arrange(new Rect(-tWidth / 2, (height - tHeight) / 2, tWidth, tHeight));
        thumbRight.Arrange(new Rect(width - tWidth / 2, (height - tHeight) / 2, tWidth, tHeight));
        thumbTop.Arrange(new Rect((width - tWidth) / 2, -tHeight / 2, tWidth, tHeight));
        thumbBottom.Arrange(new Rect((width - tWidth) / 2, height - tHeight / 2, tWidth, tHeight));
        thumbTopLeft.Arrange(new Rect(-tWidth / 2, -tHeight / 2, tWidth, tHeight));
        thumbTopRight.Arrange(new Rect(width - tWidth / 2, -tHeight / 2, tWidth, tHeight));
        thumbBottomLeft.Arrange(new Rect(-tWidth / 2, height - tHeight / 2, tWidth, tHeight));
        thumbBottomRight.Arrange(new Rect(width - tWidth / 2, height - tHeight / 2, tWidth, tHeight));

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

    private void OnDragTop(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleTop();
    }

    private void OnDragBottom(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleBottom();
    }

    /// <summary>
    /// Top is handled before left, but the two touch separate properties (Height and Top versus
    /// Width and Left), so the order does not change the result.
    /// </summary>
    private void OnDragTopLeft(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleTop();
        HandleLeft();
    }

    private void OnDragTopRight(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleTop();
        HandleRight();
    }

    private void OnDragBottomLeft(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();
        HandleBottom();
        HandleLeft();
    }

    private void OnDragBottomRight(object sender, DragDeltaEventArgs args)
    {
        EnforceSize();        
        HandleBottom();
        HandleRight();
    }
}
