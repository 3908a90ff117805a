// Stand-in for WPF's IValueConverter (PresentationFramework) under Mono, which has no WPF: the interface that the
// binding converters of 076's windows implement, so that Mono can load those converters and the windows that hold one.
using System.Globalization;

namespace System.Windows.Data
{
    public interface IValueConverter
    {
        object Convert(object value, Type targetType, object parameter, CultureInfo culture);
        object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture);
    }
}
