using System;
using System.Globalization;
using System.Windows.Data;

namespace UserInterface.ValueConverters
{
    /// <summary>
    /// Places the n-th item of a dashboard in its grid cell: the items fill the rows from left to
    /// right. Values: the item's position in the list and the dashboard's column count; parameter
    /// "Row" gives the row, anything else the column.
    /// </summary>
    public class DashboardCellConverter : IMultiValueConverter
    {
        public object Convert(object[] values, Type targetType, object parameter, CultureInfo culture)
        {
            if (values.Length < 2 || !(values[0] is int index) || !(values[1] is int columnCount) || columnCount <= 0)
                return 0;

            return string.Equals(parameter as string, "Row", StringComparison.OrdinalIgnoreCase) ? index / columnCount : index % columnCount;
        }

        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
