/*
 * Hides an element, keeping its layout space, only when the bound value is
 * VerticalAlignment.Stretch; null, other alignments and values of any other type leave it visible.
 */
using System;
using System.Windows.Data;
using System.Globalization;
using System.Windows;

namespace BRANODEX
{
    public sealed class VerticalAlignment2VisibilityConverter : IValueConverter
    {
        public object Convert(object values, Type targetType, object parameter, CultureInfo culture)
        {
            if (values == null) {
                return Visibility.Visible;
            }

            // The type test returns Visible for unrelated values instead of letting the cast below
            // fail.
            if (values is VerticalAlignment == false) {
                return Visibility.Visible;
            }

            if ((VerticalAlignment)values == VerticalAlignment.Stretch) {
                return Visibility.Hidden;
            }

            return Visibility.Visible;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
