// Stand-in for WPF's PresentationCore under Mono, which has no WPF: the brush type that 070's windows keep in fields
// and set as a label's foreground (ManualInput's total, Balansen's result), so that Mono can load those windows and
// run their calculations. Nothing is painted: a brush only keeps its colour name.
namespace System.Windows.Media
{
    public abstract class Brush
    {
    }

    public sealed class SolidColorBrush : Brush
    {
        public SolidColorBrush(string colour)
        {
            Colour = colour;
        }

        public string Colour { get; }
    }

    public static class Brushes
    {
        public static SolidColorBrush Red { get; } = new SolidColorBrush("Red");
    }
}
