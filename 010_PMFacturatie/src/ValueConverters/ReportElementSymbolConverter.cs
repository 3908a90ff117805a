/*
 * Returns the pack URI string of the icon for a report element, testing its runtime type against
 * each element kind in turn. Unlike the other symbol converters here, it yields a bare string with
 * no help text.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Windows;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class ReportElementSymbolConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null)
                return null;

            // The first matching type check wins, so if one element class derives from another,
            // the order of these checks decides the icon.
            if (value is ReportText)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportText16.png";

            if (value is ReportLine)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportLine16.png";

            if (value is ReportVerticalLine)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportVerticalLine16.png";

            if (value is ReportRectangle)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportRectangle16.png";

            if (value is ReportImage)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportImage16.png";

            // Both sub-report kinds share the ReportSub icon. Any other element type or
            // non-element value returns null.
            if (value is BRANODEX.Facturatie.Domain.FactuurregelsReport)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportSub16.png";

            if (value is BRANODEX.Facturatie.Domain.FactuurtotaalReport)
                return "pack://application:,,,/BRANODEX.Images;component/Dark/ReportSub16.png";

            return null;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
