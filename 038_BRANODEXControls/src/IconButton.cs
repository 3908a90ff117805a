using System.ComponentModel;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace BRANODEX.Controls;

/// <summary>
/// Button that shows an icon before its content: an image (Icon, IconURI or Iconfile), a drawn
/// icon (IconType, or the one of BtnKind) or a glyph (IconText). BackBrush colours the icon's
/// square; MaxBackBrush is the background while the pointer is over the button.
/// </summary>
public class IconButton : Button
{
    public static readonly DependencyProperty IconProperty =
        DependencyProperty.Register("Icon", typeof(ImageSource), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty IconURIProperty =
        DependencyProperty.Register("IconURI", typeof(ImageSource), typeof(IconButton), new FrameworkPropertyMetadata(null, OnImageChanged));

    public static readonly DependencyProperty IconfileProperty =
        DependencyProperty.Register("Iconfile", typeof(ImageSource), typeof(IconButton), new FrameworkPropertyMetadata(null, OnImageChanged));

    public static readonly DependencyProperty IconTypeProperty =
        DependencyProperty.Register("IconType", typeof(IconType), typeof(IconButton), new FrameworkPropertyMetadata(IconType.None));

    public static readonly DependencyProperty BtnKindProperty =
        DependencyProperty.Register("BtnKind", typeof(ButtonKind), typeof(IconButton), new FrameworkPropertyMetadata(ButtonKind.None, OnBtnKindChanged));

    public static readonly DependencyProperty IconColorProperty =
        DependencyProperty.Register("IconColor", typeof(Brush), typeof(IconButton), new FrameworkPropertyMetadata(Brushes.Black));

    public static readonly DependencyProperty IconColor2Property =
        DependencyProperty.Register("IconColor2", typeof(Brush), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty IconTextProperty =
        DependencyProperty.Register("IconText", typeof(string), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty IconCategoryProperty =
        DependencyProperty.Register("IconCategory", typeof(string), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty IconNameProperty =
        DependencyProperty.Register("IconName", typeof(string), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty IconSizeProperty =
        DependencyProperty.Register("IconSize", typeof(Size), typeof(IconButton), new FrameworkPropertyMetadata(new Size(16, 16), OnIconSizeChanged));

    public static readonly DependencyProperty IconWidthProperty =
        DependencyProperty.Register("IconWidth", typeof(double), typeof(IconButton), new FrameworkPropertyMetadata(16.0));

    public static readonly DependencyProperty IconHeightProperty =
        DependencyProperty.Register("IconHeight", typeof(double), typeof(IconButton), new FrameworkPropertyMetadata(16.0));

    public static readonly DependencyProperty IconMarginProperty =
        DependencyProperty.Register("IconMargin", typeof(Thickness), typeof(IconButton), new FrameworkPropertyMetadata(new Thickness(0, 0, 4, 0)));

    public static readonly DependencyProperty Padding1Property =
        DependencyProperty.Register("Padding1", typeof(Thickness), typeof(IconButton), new FrameworkPropertyMetadata(new Thickness(0)));

    public static readonly DependencyProperty TextProperty =
        DependencyProperty.Register("Text", typeof(string), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty TextSizeProperty =
        DependencyProperty.Register("TextSize", typeof(double), typeof(IconButton), new FrameworkPropertyMetadata(SystemFonts.MessageFontSize));

    public static readonly DependencyProperty PaddingTextProperty =
        DependencyProperty.Register("PaddingText", typeof(Thickness), typeof(IconButton), new FrameworkPropertyMetadata(new Thickness(0)));

    public static readonly DependencyProperty BackBrushProperty =
        DependencyProperty.Register("BackBrush", typeof(Brush), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty MaxBackBrushProperty =
        DependencyProperty.Register("MaxBackBrush", typeof(Brush), typeof(IconButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty BorderProperty =
        DependencyProperty.Register("Border", typeof(bool), typeof(IconButton), new FrameworkPropertyMetadata(true));

    static IconButton()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(IconButton), new FrameworkPropertyMetadata(typeof(IconButton)));
    }

    public ImageSource Icon
    {
        get => (ImageSource)GetValue(IconProperty);
        set => SetValue(IconProperty, value);
    }

    /// <summary>
    /// Sets Icon.
    /// </summary>
    public ImageSource IconURI
    {
        get => (ImageSource)GetValue(IconURIProperty);
        set => SetValue(IconURIProperty, value);
    }

    /// <summary>
    /// Sets Icon; a bare file name is found next to the XAML that names it.
    /// </summary>
    public ImageSource Iconfile
    {
        get => (ImageSource)GetValue(IconfileProperty);
        set => SetValue(IconfileProperty, value);
    }

    public IconType IconType
    {
        get => (IconType)GetValue(IconTypeProperty);
        set => SetValue(IconTypeProperty, value);
    }

    /// <summary>
    /// Close and Help show the WindowClose and Help icons.
    /// </summary>
    public ButtonKind BtnKind
    {
        get => (ButtonKind)GetValue(BtnKindProperty);
        set => SetValue(BtnKindProperty, value);
    }

    public Brush IconColor
    {
        get => (Brush)GetValue(IconColorProperty);
        set => SetValue(IconColorProperty, value);
    }

    public Brush IconColor2
    {
        get => (Brush)GetValue(IconColor2Property);
        set => SetValue(IconColor2Property, value);
    }

    public string IconText
    {
        get => (string)GetValue(IconTextProperty);
        set => SetValue(IconTextProperty, value);
    }

    /// <summary>
    /// Category and name of an icon in the image library; they are kept with the button, which
    /// draws no image for them.
    /// </summary>
    public string IconCategory
    {
        get => (string)GetValue(IconCategoryProperty);
        set => SetValue(IconCategoryProperty, value);
    }

    public string IconName
    {
        get => (string)GetValue(IconNameProperty);
        set => SetValue(IconNameProperty, value);
    }

    /// <summary>
    /// Sets IconWidth and IconHeight; XAML may give one number for both, as IconSize="24".
    /// </summary>
    [TypeConverter(typeof(IconSizeConverter))]
    public Size IconSize
    {
        get => (Size)GetValue(IconSizeProperty);
        set => SetValue(IconSizeProperty, value);
    }

    public double IconWidth
    {
        get => (double)GetValue(IconWidthProperty);
        set => SetValue(IconWidthProperty, value);
    }

    public double IconHeight
    {
        get => (double)GetValue(IconHeightProperty);
        set => SetValue(IconHeightProperty, value);
    }

    public Thickness IconMargin
    {
        get => (Thickness)GetValue(IconMarginProperty);
        set => SetValue(IconMarginProperty, value);
    }

    /// <summary>
    /// Space between the icon and its coloured square.
    /// </summary>
    public Thickness Padding1
    {
        get => (Thickness)GetValue(Padding1Property);
        set => SetValue(Padding1Property, value);
    }

    /// <summary>
    /// Text shown after the icon and the content, in TextSize.
    /// </summary>
    public string Text
    {
        get => (string)GetValue(TextProperty);
        set => SetValue(TextProperty, value);
    }

    public double TextSize
    {
        get => (double)GetValue(TextSizeProperty);
        set => SetValue(TextSizeProperty, value);
    }

    /// <summary>
    /// Space around the content and Text.
    /// </summary>
    public Thickness PaddingText
    {
        get => (Thickness)GetValue(PaddingTextProperty);
        set => SetValue(PaddingTextProperty, value);
    }

    public Brush BackBrush
    {
        get => (Brush)GetValue(BackBrushProperty);
        set => SetValue(BackBrushProperty, value);
    }

    public Brush MaxBackBrush
    {
        get => (Brush)GetValue(MaxBackBrushProperty);
        set => SetValue(MaxBackBrushProperty, value);
    }

    /// <summary>
    /// False draws no border.
    /// </summary>
    public bool Border
    {
        get => (bool)GetValue(BorderProperty);
        set => SetValue(BorderProperty, value);
    }

    /// <summary>
    /// Same as ToolTip.
    /// </summary>
    public object Tooltip
    {
        get => ToolTip;
        set => ToolTip = value;
    }

    private static void OnImageChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
    {
        ((IconButton)d).Icon = (ImageSource)e.NewValue;
    }

    private static void OnBtnKindChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
    {
        var button = (IconButton)d;
        switch ((ButtonKind)e.NewValue)
        {
            case ButtonKind.Close:
                button.IconType = IconType.WindowClose;
                break;
            case ButtonKind.Help:
                button.IconType = IconType.Help;
                break;
        }
    }

    private static void OnIconSizeChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
    {
        var button = (IconButton)d;
        var size = (Size)e.NewValue;
        button.IconWidth = size.Width;
        button.IconHeight = size.Height;
    }
}

/// <summary>
/// Reads an icon size as "width,height" or as one number for a square.
/// </summary>
public class IconSizeConverter : TypeConverter
{
    private static readonly SizeConverter SizeConverter = new SizeConverter();

    public override bool CanConvertFrom(ITypeDescriptorContext context, System.Type sourceType)
    {
        return SizeConverter.CanConvertFrom(context, sourceType);
    }

    public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
    {
        if (value is string text && double.TryParse(text, NumberStyles.Float, CultureInfo.InvariantCulture, out double side))
        {
            return new Size(side, side);
        }

        return SizeConverter.ConvertFrom(context, culture, value);
    }
}
