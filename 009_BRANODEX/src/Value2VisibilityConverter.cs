/*
 * Shows an element only when its semicolon-separated value holds some part other than "checkbox",
 * compared after lower-casing; null, empty or all-checkbox values collapse it.
 */
using System;
using System.Windows.Data;
using System.Globalization;
using System.Windows;

namespace BRANODEX
{
    public sealed class Value2VisibilityConverter : IValueConverter
    {
        public object Convert(object values, Type targetType, object parameter, CultureInfo culture)
        {
            if (values == null) {
                return Visibility.Collapsed;
            }

            if (values.ToString().Length == 0) {
                return Visibility.Collapsed;
            }

            string[] displayParameters = values.ToString().Split(new char[] { ';' }, 2);

            if (displayParameters == null || displayParameters.Length == 0) {
                return Visibility.Collapsed;
            }

            // Only the first semicolon splits: "checkbox" and "CheckBox;checkbox" collapse, but
            // "checkbox;x" and "checkbox;checkbox;x" are visible because their second part is not
            // exactly "checkbox".
            foreach (string item in displayParameters) {
                if (item.ToLower() != "checkbox") {
                    return Visibility.Visible;
                }
            }

            return Visibility.Collapsed;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
