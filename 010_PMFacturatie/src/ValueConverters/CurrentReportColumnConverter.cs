/*
 * Resolves, for a multi-binding, the TableColumn that a ReportElement sits in within the report
 * currently being edited. values[0] is the element and values[1] the current report. The column
 * list comes from the CurrentFactuurniveauReport of a FactuurregelsReport, or directly from a
 * FactuurtotaalReport, and the element's ColumnIndex picks the entry.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class CurrentReportColumnConverter : IMultiValueConverter
    {
        public object Convert(object[] values, Type targetType, object parameter, CultureInfo culture)
        {
            // Either binding may not have resolved yet, in which case WPF passes UnsetValue; that
            // and null both give no column.
            if (values[0] == null || values[0] == DependencyProperty.UnsetValue || values[1] == null || values[1] == DependencyProperty.UnsetValue)
                return null;
            var reportElement = values[0] as ReportElement;
            if (reportElement == null)
                return null;
            var currentReport = values[1] as ReportElement;
            if (currentReport == null)
                return null;
            IList<TableColumn> columns = null;
            if (currentReport is BRANODEX.Facturatie.Domain.FactuurregelsReport)
                columns = (currentReport as BRANODEX.Facturatie.Domain.FactuurregelsReport).CurrentFactuurniveauReport.Columns;
            else if (currentReport is BRANODEX.Facturatie.Domain.FactuurtotaalReport)
                columns = (currentReport as BRANODEX.Facturatie.Domain.FactuurtotaalReport).Columns;
            if (columns == null)
                return null;
            // An index past the end, such as ColumnIndex 3 with three columns, returns null rather
            // than indexing out of range.
            if (reportElement.ColumnIndex >= columns.Count)
                return null;

            return columns[reportElement.ColumnIndex];
        }

        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
