/*
 * Resizes an image on the report with four thumbs centred on the middle of each edge, while
 * keeping the embedded image's aspect ratio. All four thumbs share the base OnDragStarted. Each
 * DragDelta calls EnforceSize and the base Handle method for its edge, then recalculates the other
 * dimension from EmbeddedImage. A handler on the ReportImage redraws the adorner whenever Width or
 * Height changes, so the thumbs follow size changes from any source.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.Adorners
{
    public class ImageResizeAdorner : ResizeAdornerBase
    {
        #region Private fields
        private Thumb thumbLeft;
        private Thumb thumbRight;
        private Thumb thumbTop;
        private Thumb thumbBottom;
        #endregion Private fields

        #region Properties.
        /// <summary>
        /// Null unless the adorned element's DataContext is a ReportImage.
        /// </summary>
        private ReportImage ReportImage
        {
            get
            {
                if (frameworkElement == null)
                    return null;

                if (frameworkElement.DataContext == null)
                    return null;

                return frameworkElement.DataContext as ReportImage;
            }
        }
        #endregion Properties.

        #region Public constructors
        public ImageResizeAdorner(UIElement adornedElement)
            : base(adornedElement)
        {
            InitThumb(ref thumbLeft, Cursors.SizeWE);
            InitThumb(ref thumbRight, Cursors.SizeWE);

            InitThumb(ref thumbTop, Cursors.SizeNS);
            InitThumb(ref thumbBottom, Cursors.SizeNS);

            thumbLeft.DragStarted += OnDragStarted;
            thumbRight.DragStarted += OnDragStarted;

            thumbTop.DragStarted += OnDragStarted;
            thumbBottom.DragStarted += OnDragStarted;

            thumbLeft.DragDelta += OnDragLeft;
            thumbRight.DragDelta += OnDragRight;

            thumbTop.DragDelta += OnDragTop;
            thumbBottom.DragDelta += OnDragBottom;

            // This subscribes directly on ReportImage, so the adorned element must already have a
            // ReportImage as its DataContext when the adorner is built.
            ReportImage.PropertyChanged += (s, e) =>
            {
                if (e.PropertyName == "Width" || e.PropertyName == "Height")
                    this.InvalidateVisual();
            };
        }
        #endregion Public constructors

        #region Protected methods
        /// <summary>
        /// Each thumb gets the adorner's own desired size and is centred on an edge midpoint. The
        /// left and right thumbs straddle the side edges at half height; the top and bottom thumbs
        /// straddle the horizontal edges at half width.
        /// </summary>
        protected override Size ArrangeOverride(Size finalSize)
        {
            double adornedElementWidth = this.AdornedElement.DesiredSize.Width;
            double adornedElementHeight = this.AdornedElement.DesiredSize.Height;

            double desiredWidth = this.DesiredSize.Width;
            double desiredHeight = this.DesiredSize.Height;

            thumbLeft.Arrange(new Rect(-desiredWidth / 2, (adornedElementHeight - desiredHeight) / 2, desiredWidth, desiredHeight));
            thumbRight.Arrange(new Rect(adornedElementWidth - desiredWidth / 2, (adornedElementHeight - desiredHeight) / 2, desiredWidth, desiredHeight));
            thumbTop.Arrange(new Rect((adornedElementWidth - desiredWidth) / 2, -desiredHeight / 2, desiredWidth, desiredHeight));
            thumbBottom.Arrange(new Rect((adornedElementWidth - desiredWidth) / 2, adornedElementHeight - desiredHeight / 2, desiredWidth, desiredHeight));

            return finalSize;
        }
        #endregion Protected methods

        #region Private methods
        private void OnDragLeft(object sender, DragDeltaEventArgs args)
        {
            EnforceSize();
            HandleLeft();
            // After a horizontal drag, Height is rescaled to the embedded image's ratio: a 200 by
            // 100 embedded image shown at Width 4 gets Height 100 * (4 / 200) = 2.
            this.ReportImage.Height = this.ReportImage.EmbeddedImage.Height * (this.ReportImage.Width / this.ReportImage.EmbeddedImage.Width);
        }

        private void OnDragRight(object sender, DragDeltaEventArgs args)
        {
            EnforceSize();
            HandleRight();
            this.ReportImage.Height = this.ReportImage.EmbeddedImage.Height * (this.ReportImage.Width / this.ReportImage.EmbeddedImage.Width);
        }

        private void OnDragTop(object sender, DragDeltaEventArgs args)
        {
            EnforceSize();
            HandleTop();
            // Vertical drags do the reverse: Width follows from the new Height using the same
            // ratio.
            this.ReportImage.Width = this.ReportImage.EmbeddedImage.Width * (this.ReportImage.Height / this.ReportImage.EmbeddedImage.Height);
        }

        private void OnDragBottom(object sender, DragDeltaEventArgs args)
        {
            EnforceSize();
            HandleBottom();
            this.ReportImage.Width = this.ReportImage.EmbeddedImage.Width * (this.ReportImage.Height / this.ReportImage.EmbeddedImage.Height);
        }
        #endregion Private methods
    }
}
