/*
 * Makes an element visible when either of two bound booleans is true, and Hidden, still taking
 * layout space, otherwise.
 */
using System;
using System.Windows.Data;
using System.Globalization;
using System.Windows;

namespace BRANODEX
{
    public class Values2VisibilityConverter : IMultiValueConverter
    {
        public object Convert(object[] values, Type targetType, object parameter, CultureInfo culture)
        {
            // Anything other than exactly two non-null values hides the element; two values that
            // are not bools make the casts below throw.
            if (values == null) {
                return Visibility.Hidden;
            }

            if (values.Length != 2) {
                return Visibility.Hidden;
            }

            if (values[0] == null || values[1] == null) {
                return Visibility.Hidden;
            }

            bool _hasChilds = (bool)values[0];
            bool _expanded = (bool)values[1];

            if (_hasChilds || _expanded) {
                return Visibility.Visible;
            }
            else {
                return Visibility.Hidden;
            }
        }

        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
