/*
 * Flips a bound Visibility: Visible becomes Collapsed, Hidden and Collapsed become Visible, and
 * null gives Collapsed; a value that is not a Visibility makes the cast throw.
 */
using System;
using System.Windows.Data;
using System.Globalization;
using System.Windows;

namespace BRANODEX
{
    public sealed class VisibilityInversionConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null) {
                return Visibility.Collapsed;
            }

            if ((Visibility)value == Visibility.Visible) {
                return Visibility.Collapsed;
            }

            return Visibility.Visible;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
