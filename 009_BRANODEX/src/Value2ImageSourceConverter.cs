/*
 * Turns a semicolon-separated display string into an icon image, a piece of the text, or null. The
 * last part is tried as a TreeViewImages.TreeViewIcons name, ignoring case; a match other than
 * Unknown returns TreeViewImages.GetImageFile's result for it.
 */
using System;
using System.Windows.Data;
using System.Globalization;

namespace BRANODEX
{
    public sealed class Value2ImageSourceConverter : IValueConverter
    {
        public object Convert(object values, Type targetType, object parameter, CultureInfo culture)
        {
            if (values == null) {
                return null;
            }

            if (values.ToString().Length == 0) {
                return null;
            }

            // The count of 2 keeps further semicolons in the second part: "a;b;c" gives "a" and
            // "b;c".
            string[] displayParameters = values.ToString().Split(new char[] { ';' }, 2);

            if (displayParameters == null || displayParameters.Length == 0) {
                return null;
            }

            string _result = "";

            // One part: a lone "checkbox" in any case yields null, anything else becomes the
            // fallback text. Two parts: "checkbox;b" keeps "checkbox" as fallback, while "a;b"
            // falls back to "b".
            if (displayParameters.Length == 1) {
                if (displayParameters[0].ToLower() == "checkbox") {
                    return null;
                }
                _result = displayParameters[0];
            }
            else {
                if (displayParameters[0].ToLower() == "checkbox") {
                    _result = displayParameters[0];
                }
                else {
                    _result = displayParameters[1];
                }
            }

            if (values != null && values.ToString().Length > 0)
            {
                TreeViewImages.TreeViewIcons _icon = TreeViewImages.TreeViewIcons.Unknown;

                if (!Enum.TryParse(displayParameters[displayParameters.Length - 1], true, out _icon)) {
                    _icon = TreeViewImages.TreeViewIcons.Unknown;
                }

                // When the last part names no icon, the fallback text chosen above is returned
                // instead of an image.
                if (_icon == TreeViewImages.TreeViewIcons.Unknown) {
                    return _result;
                }

                return TreeViewImages.GetImageFile(_icon);
            }

            return null;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
