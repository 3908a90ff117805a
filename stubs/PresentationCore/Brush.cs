// Stand-in for WPF's PresentationCore under Mono, which has no WPF: the brush type that 070's windows keep in fields
// and set as a label's foreground (ManualInput's total, Balansen's result; 077's labels, by colour), so that Mono can
// load those windows and run their calculations. Nothing is painted: a brush only keeps its colour name.
namespace System.Windows.Media
{
    public abstract class Brush
    {
    }

    /// <summary>A brush from its text (a colour name or #AARRGGBB), kept as that text.</summary>
    public class BrushConverter : System.ComponentModel.TypeConverter
    {
        public override bool CanConvertFrom(System.ComponentModel.ITypeDescriptorContext context, Type sourceType)
        {
            return sourceType == typeof(string);
        }

        public override object ConvertFrom(System.ComponentModel.ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            return value is string ? new SolidColorBrush((string)value) : base.ConvertFrom(context, culture, value);
        }
    }

    /// <summary>What an element paints on; nothing is painted here.</summary>
    public abstract class DrawingContext
    {
    }

    /// <summary>A colour, by its name.</summary>
    public struct Color
    {
        internal Color(string name) { Name = name; }

        internal string Name { get; }

        public override string ToString() { return Name; }
    }

    public static class Colors
    {
        public static Color Black { get; } = new Color("Black");
        public static Color White { get; } = new Color("White");
        public static Color LightGray { get; } = new Color("LightGray");
        public static Color DarkRed { get; } = new Color("DarkRed");
    }

    public sealed class SolidColorBrush : Brush
    {
        public SolidColorBrush(string colour)
        {
            Colour = colour;
        }

        public SolidColorBrush(Color color) : this(color.Name)
        {
        }

        public string Colour { get; }
    }

    public static class Brushes
    {
        public static SolidColorBrush Red { get; } = new SolidColorBrush("Red");
    }
}
