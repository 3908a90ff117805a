/*
 * Resizes a vertical line from its ends with two thumbs, one at the top and one at the bottom.
 * Each drag runs the base class's EnforceSize followed by HandleTop or HandleBottom. Unlike
 * ImageResizeAdorner, it adjusts no other dimension and watches no property changes.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Adorners
{
    public class VerticalLineResizeAdorner : ResizeAdornerBase
    {
        #region Private fields
        private Thumb thumbTop;
        private Thumb thumbBottom;
        #endregion Private fields

        #region Public constructors
        public VerticalLineResizeAdorner(UIElement adornedElement)
            : base(adornedElement)
        {
            InitThumb(ref thumbTop, Cursors.SizeNS);
            InitThumb(ref thumbBottom, Cursors.SizeNS);

            thumbTop.DragStarted += OnDragStarted;
            thumbBottom.DragStarted += OnDragStarted;

            thumbTop.DragDelta += OnDragTop;
            thumbBottom.DragDelta += OnDragBottom;
        }
        #endregion Public constructors

        #region Protected methods
        protected override Size ArrangeOverride(Size finalSize)
        {
            double adornedElementWidth = this.AdornedElement.DesiredSize.Width;
            double adornedElementHeight = this.AdornedElement.DesiredSize.Height;
            double desiredWidth = this.DesiredSize.Width;
            double desiredHeight = this.DesiredSize.Height;

            // Both thumbs are 10 pixels wide, centred on x = 0 where the line is drawn, and take
            // the adorner's desired height, centred on the top and bottom edges.
            thumbTop.Arrange(new Rect(-5, -desiredHeight / 2, 10, desiredHeight));
            thumbBottom.Arrange(new Rect(-5, adornedElementHeight - desiredHeight / 2, 10, desiredHeight));

            return finalSize;
        }
        #endregion Protected methods

        #region Private methods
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
        #endregion Private methods
    }
}
