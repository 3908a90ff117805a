/*
 * Chooses the icon and tooltip for a Dagregistratie, splitting first on IsArtikel and then on how
 * it is linked to other registrations. Within each branch, having any Subregistraties wins over
 * having a Basisregistratie, and a registration with neither gets the plain icon. Null or a value
 * that is not a Dagregistratie yields null.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Linq;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class DagregistratieSymbolConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null)
                return null;

            var dagregistratie = value as Dagregistratie;
            if (dagregistratie == null)
                return null;

            // The Artikel branch uses the same three-step order as the non-Artikel branch below,
            // but with the Article icons; every path inside it returns.
            if (dagregistratie.IsArtikel)
            {
                if (dagregistratie.Subregistraties != null && dagregistratie.Subregistraties.Any())
                    return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/ArticleComposed16.png", Help = "Artikel met werkcodes" };

                if (dagregistratie.Basisregistratie != null)
                    return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/ArticleSub16.png", Help = "Artikel van een werkcode" };

                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Article16.png", Help = "Artikel" };
            }

            // Reached only when IsArtikel is false. A Subregistraties collection that is null or
            // empty counts as having none, so such a registration falls through to the
            // Basisregistratie check.
            if (dagregistratie.Subregistraties != null && dagregistratie.Subregistraties.Any())
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/WerkcodeComposed16.png", Help = "Werkcode met artikelen" };

            if (dagregistratie.Basisregistratie != null)
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/WerkcodeSub16.png", Help = "Werkcode van een artikel" };

            return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Werkcode16.png", Help = "Werkcode" };
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
