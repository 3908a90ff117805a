// Stand-in for the WPF Toolkit's charting (System.Windows.Controls.DataVisualization.Toolkit, not served here): a Chart
// holding column, bar and pie series, with the members 076's XAML and code use (Title, Series, ItemsSource,
// IndependentValueBinding, DependentValueBinding, AnimationSequence). The chart draws each visible series from its items:
// columns and bars side by side per category, a pie as slices of the total.
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;
using System.Windows.Data;
using System.Windows.Markup;
using System.Windows.Media;

namespace System.Windows.Controls.DataVisualization.Charting
{
    public enum AnimationSequence
    {
        Simultaneous,
        FirstToLast,
        LastToFirst
    }

    /// <summary>The base of the series: its items and how an item gives its category and value.</summary>
    public abstract class DataPointSeries : Control
    {
        private IEnumerable itemsSource;
        private object title;

        internal Chart Owner { get; set; }

        public AnimationSequence AnimationSequence { get; set; }

        public IEnumerable ItemsSource
        {
            get { return itemsSource; }
            set { itemsSource = value; Owner?.InvalidateVisual(); }
        }

        public object Title
        {
            get { return title; }
            set { title = value; Owner?.InvalidateVisual(); }
        }

        public BindingBase IndependentValueBinding { get; set; }

        public BindingBase DependentValueBinding { get; set; }

        /// <summary>The category and value of each item, read through the two bindings.</summary>
        internal List<KeyValuePair<string, double>> Points()
        {
            var points = new List<KeyValuePair<string, double>>();
            if (ItemsSource == null) return points;
            foreach (object item in ItemsSource)
            {
                object value = Read(item, DependentValueBinding);
                double number;
                if (value == null || value == DBNull.Value || !double.TryParse(Convert.ToString(value, CultureInfo.CurrentCulture), NumberStyles.Any, CultureInfo.CurrentCulture, out number))
                    number = 0;
                points.Add(new KeyValuePair<string, double>(Convert.ToString(Read(item, IndependentValueBinding), CultureInfo.CurrentCulture), number));
            }
            return points;
        }

        private static object Read(object item, BindingBase binding)
        {
            if (binding == null) return item;
            var probe = new FrameworkElement { DataContext = item };
            BindingOperations.SetBinding(probe, FrameworkElement.TagProperty, binding);
            return probe.Tag;
        }
    }

    public class ColumnSeries : DataPointSeries { }

    public class BarSeries : DataPointSeries { }

    public class PieSeries : DataPointSeries { }

    [ContentProperty("Series")]
    public class Chart : Control
    {
        private static readonly Brush[] Palette = { Brushes.SteelBlue, Brushes.IndianRed, Brushes.OliveDrab, Brushes.Goldenrod, Brushes.MediumPurple, Brushes.Teal, Brushes.Peru };
        private readonly ObservableCollection<DataPointSeries> series = new ObservableCollection<DataPointSeries>();
        private object title;

        public Chart()
        {
            series.CollectionChanged += OnSeriesChanged;
        }

        public object Title
        {
            get { return title; }
            set { title = value; InvalidateVisual(); }
        }

        public Collection<DataPointSeries> Series
        {
            get { return series; }
        }

        private void OnSeriesChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            foreach (DataPointSeries s in series)
            {
                s.Owner = this;
                s.IsVisibleChanged -= OnSeriesVisibleChanged;
                s.IsVisibleChanged += OnSeriesVisibleChanged;
            }
            InvalidateVisual();
        }

        private void OnSeriesVisibleChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            InvalidateVisual();
        }

        private FormattedText Text(string text, double size)
        {
            return new FormattedText(text ?? "", CultureInfo.CurrentCulture, FlowDirection.LeftToRight, new Typeface("Segoe UI"), size, Brushes.Black, 1.0);
        }

        protected override void OnRender(DrawingContext dc)
        {
            base.OnRender(dc);
            dc.DrawRectangle(Background ?? Brushes.Transparent, null, new Rect(RenderSize));
            FormattedText heading = Text(Convert.ToString(Title, CultureInfo.CurrentCulture), 13);
            dc.DrawText(heading, new Point(Math.Max(0, (ActualWidth - heading.Width) / 2), 2));
            var shown = series.Where(s => s.Visibility == Visibility.Visible).ToList();
            var plot = new Rect(110, heading.Height + 8, Math.Max(0, ActualWidth - 230), Math.Max(0, ActualHeight - heading.Height - 30));
            if (shown.Count == 0 || plot.Width <= 0 || plot.Height <= 0) return;

            // Legend: one line per series, at the right.
            for (int i = 0; i < shown.Count; i++)
            {
                dc.DrawRectangle(Palette[i % Palette.Length], null, new Rect(plot.Right + 10, plot.Top + i * 16 + 3, 10, 10));
                dc.DrawText(Text(Convert.ToString(shown[i].Title, CultureInfo.CurrentCulture), 10), new Point(plot.Right + 24, plot.Top + i * 16));
            }

            if (shown[0] is PieSeries)
            {
                DrawPie(dc, shown[0].Points(), plot);
                return;
            }

            var all = shown.Select(s => s.Points()).ToList();
            var categories = all.SelectMany(p => p.Select(kv => kv.Key)).Distinct().ToList();
            double max = Math.Max(1, all.SelectMany(p => p.Select(kv => kv.Value)).DefaultIfEmpty(0).Max());
            bool horizontal = shown[0] is BarSeries;
            double band = (horizontal ? plot.Height : plot.Width) / Math.Max(1, categories.Count);
            double width = band * 0.8 / all.Count;
            for (int c = 0; c < categories.Count; c++)
            {
                FormattedText label = Text(categories[c], 9);
                if (horizontal)
                    dc.DrawText(label, new Point(plot.Left - label.Width - 4, plot.Top + c * band + band / 2 - label.Height / 2));
                else
                    dc.DrawText(label, new Point(plot.Left + c * band + band / 2 - label.Width / 2, plot.Bottom + 2));
                for (int s = 0; s < all.Count; s++)
                {
                    double value = all[s].Where(kv => kv.Key == categories[c]).Select(kv => kv.Value).FirstOrDefault();
                    double length = Math.Max(0, value) / max * (horizontal ? plot.Width : plot.Height);
                    double offset = c * band + band * 0.1 + s * width;
                    Rect bar = horizontal ? new Rect(plot.Left, plot.Top + offset, length, width) : new Rect(plot.Left + offset, plot.Bottom - length, width, length);
                    dc.DrawRectangle(Palette[s % Palette.Length], null, bar);
                }
            }
        }

        private void DrawPie(DrawingContext dc, List<KeyValuePair<string, double>> points, Rect plot)
        {
            double total = points.Sum(p => Math.Max(0, p.Value));
            if (total <= 0) return;
            double radius = Math.Min(plot.Width, plot.Height) / 2;
            var centre = new Point(plot.Left + plot.Width / 2, plot.Top + plot.Height / 2);
            double start = -Math.PI / 2;
            for (int i = 0; i < points.Count; i++)
            {
                double sweep = Math.Max(0, points[i].Value) / total * 2 * Math.PI;
                if (sweep <= 0) continue;
                var from = new Point(centre.X + radius * Math.Cos(start), centre.Y + radius * Math.Sin(start));
                var to = new Point(centre.X + radius * Math.Cos(start + sweep), centre.Y + radius * Math.Sin(start + sweep));
                var slice = new StreamGeometry();
                using (StreamGeometryContext g = slice.Open())
                {
                    g.BeginFigure(centre, true, true);
                    g.LineTo(from, false, false);
                    g.ArcTo(to, new Size(radius, radius), 0, sweep > Math.PI, SweepDirection.Clockwise, false, false);
                }
                dc.DrawGeometry(Palette[i % Palette.Length], new Pen(Brushes.White, 1), slice);
                FormattedText label = Text(points[i].Key, 9);
                double middle = start + sweep / 2;
                dc.DrawText(label, new Point(centre.X + radius * 0.6 * Math.Cos(middle) - label.Width / 2, centre.Y + radius * 0.6 * Math.Sin(middle) - label.Height / 2));
                start += sweep;
            }
        }
    }
}
