/*
 * Builds the display text for an invoice grouping from two integer IDs, values[0] a
 * Factuurgroepniveau ID and values[1] a Factuurniveau ID, each looked up by ID in its static list.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Linq;
using System.Windows;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class FactuurgroeperingConverter : IMultiValueConverter
    {
        public object Convert(object[] values, Type targetType, object parameter, CultureInfo culture)
        {
            if (values[0] == null || values[0] == DependencyProperty.UnsetValue || values[1] == null || values[1] == DependencyProperty.UnsetValue)
                return null;

            var factuurgroepniveauID = (int)values[0];
            var factuurgroepniveau = Factuurgroepniveau.Factuurgroepniveaus.SingleOrDefault(f => f.ID == factuurgroepniveauID);

            var factuurniveauID = (int)values[1];
            var factuurniveau = Factuurniveau.Factuurniveaus.SingleOrDefault(f => f.ID == factuurniveauID);
            // An ID of zero or below means no group level, so only the Factuurniveau description
            // is shown. Otherwise, with descriptions "A" and "Bc", the result is "A, dan bc", with
            // the second part lower-cased.
            if (factuurgroepniveauID <= 0)
                return factuurniveau?.Omschrijving;

            return string.Format("{0}, dan {1}", factuurgroepniveau.Omschrijving, factuurniveau.Omschrijving.ToLower());
        }

        public object[] ConvertBack(object value, Type[] targetTypes, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
