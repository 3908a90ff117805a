using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace BRANODEX.Controls;

/// <summary>
/// Button drawn as an underlined link, with an optional image (ImageSource) before its content or
/// Text.
/// </summary>
public class LinkButton : Button
{
    public static readonly DependencyProperty ImageSourceProperty =
        DependencyProperty.Register("ImageSource", typeof(ImageSource), typeof(LinkButton), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty TextProperty =
        DependencyProperty.Register("Text", typeof(string), typeof(LinkButton), new FrameworkPropertyMetadata(null));

    static LinkButton()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(LinkButton), new FrameworkPropertyMetadata(typeof(LinkButton)));
    }

    public ImageSource ImageSource
    {
        get => (ImageSource)GetValue(ImageSourceProperty);
        set => SetValue(ImageSourceProperty, value);
    }

    public string Text
    {
        get => (string)GetValue(TextProperty);
        set => SetValue(TextProperty, value);
    }

    /// <summary>
    /// Same as ToolTip.
    /// </summary>
    public object Tooltip
    {
        get => ToolTip;
        set => ToolTip = value;
    }
}
