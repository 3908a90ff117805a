/*
 * Picks the 16-pixel icon and tooltip text for an Artikel in a WPF binding, returning a SymbolInfo
 * with a pack URI Source and a Help string. The checks run in order, so an Artikel that has
 * ArtikelWerkcodes gets the composed icon even when IsSub is also true. Null or any value that is
 * not an Artikel yields null.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Linq;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class ArtikelSymbolConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null)
                return null;

            var artikel = value as Artikel;
            if (artikel == null)
                return null;

            if (artikel.ArtikelWerkcodes != null && artikel.ArtikelWerkcodes.Any())
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/ArticleComposed16.png", Help = "Artikel met werkcodes" };

            if (artikel.IsSub)
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/ArticleSub16.png", Help = "Artikel van een werkcode" };

            return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Article16.png", Help = "Artikel" };
        }

        /// <summary>
        /// Binding back to the source is not supported, and any call throws.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
