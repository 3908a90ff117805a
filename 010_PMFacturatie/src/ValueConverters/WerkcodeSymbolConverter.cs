/*
 * Picks the icon and tooltip for a Werkcode in the same order as the Artikel converter. A Werkcode
 * with any WerkcodeArtikelen gets the composed icon even if IsSub is set, an IsSub one gets the
 * sub icon, and all others get the plain icon.
 */
using BRANODEX.Facturatie.Domain;
using System;
using System.Globalization;
using System.Linq;
using System.Windows.Data;

namespace PM_Facturatie.ValueConverters
{
    public class WerkcodeSymbolConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // Null and any value that is not a Werkcode give no symbol rather than an exception.
            if (value == null)
                return null;

            var werkcode = value as Werkcode;
            if (werkcode == null)
                return null;

            if (werkcode.WerkcodeArtikelen != null && werkcode.WerkcodeArtikelen.Any())
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/WerkcodeComposed16.png", Help = "Werkcode met artikelen" };

            if (werkcode.IsSub)
                return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/WerkcodeSub16.png", Help = "Werkcode van een artikel" };

            return new SymbolInfo { Source = "pack://application:,,,/BRANODEX.Images;component/Dark/Werkcode16.png", Help = "Werkcode" };
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotImplementedException();
        }
    }
}
