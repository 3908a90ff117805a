using System;
using System.ComponentModel;
using System.Globalization;

namespace BRANODEX.Controls;

/// <summary>
/// The drawn icons of IconPath and IconButton. XAML may also name a member in full, as
/// "PMIcons.IconType.Help".
/// </summary>
[TypeConverter(typeof(IconTypeConverter))]
public enum IconType
{
    None,
    WindowClose,
    Help,
    HelpOutline,
    Vinkje,
    Verversen,
    StaatOpen,
    GoedkeuringTonen,
    OverzichtProductie,
    OverzichtPlanning,
}

/// <summary>
/// Reads an IconType from its name, with or without the "PMIcons.IconType." qualifier.
/// </summary>
public class IconTypeConverter : EnumConverter
{
    public IconTypeConverter() : base(typeof(IconType))
    {
    }

    public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
    {
        if (value is string text)
        {
            value = text.Substring(text.LastIndexOf('.') + 1).Trim();
        }

        return base.ConvertFrom(context, culture, value);
    }
}
