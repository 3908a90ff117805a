/*
 * Turns any bound value into text for one-way display: null becomes an empty string and anything
 * else its ToString result. Converting back is not supported and throws.
 */
using System;
using System.Windows.Data;

namespace UserInterface.Online.Crm
{
    [ValueConversion(typeof(object), typeof(string))]
    internal class ObjectToStringConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            var result = value?.ToString();
            result = result ?? string.Empty;

            return result;
        }

        public object ConvertBack(object value, Type targetType, object parameter, System.Globalization.CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
