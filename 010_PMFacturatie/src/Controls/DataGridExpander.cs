/*
 * Adds two bindable brush properties, HeaderBackground and BottomHeaderBackground, to a standard
 * Expander. The class itself never reads them, so they only take effect where a template or
 * binding uses them.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace PM_Facturatie.Controls
{
    public class DataGridExpander : Expander
    {
        /// <summary>
        /// The default brush is created once in the metadata, so every instance without its own
        /// value shares that same brush.
        /// </summary>
        public static readonly DependencyProperty HeaderBackgroundProperty = DependencyProperty.Register(
            "HeaderBackground", typeof(Brush), typeof(DataGridExpander),
            new PropertyMetadata(new SolidColorBrush(Color.FromRgb(255, 241, 129))));

        public Brush HeaderBackground
        {
            get => GetValue(HeaderBackgroundProperty) as Brush;
            set => SetValue(HeaderBackgroundProperty, value);
        }
        public static readonly DependencyProperty BottomHeaderBackgroundProperty = DependencyProperty.Register(
           "BottomHeaderBackground", typeof(Brush), typeof(DataGridExpander),
           new PropertyMetadata(new SolidColorBrush(Color.FromRgb(226, 230, 214))));

        public Brush BottomHeaderBackground
        {
            get => GetValue(BottomHeaderBackgroundProperty) as Brush;
            set => SetValue(BottomHeaderBackgroundProperty, value);
        }
    }
}
