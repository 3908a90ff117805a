using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace BRANODEX.Controls;

/// <summary>
/// Content under a title bar in TitleBackground, with the title in TitleForeground.
/// </summary>
public class BgTitledContentControl : ContentControl
{
    public static readonly DependencyProperty TitleProperty =
        DependencyProperty.Register("Title", typeof(object), typeof(BgTitledContentControl), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty TitleBackgroundProperty =
        DependencyProperty.Register("TitleBackground", typeof(Brush), typeof(BgTitledContentControl), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty TitleForegroundProperty =
        DependencyProperty.Register("TitleForeground", typeof(Brush), typeof(BgTitledContentControl), new FrameworkPropertyMetadata(null));

    public static readonly DependencyProperty ClassProperty =
        DependencyProperty.Register("Class", typeof(string), typeof(BgTitledContentControl), new FrameworkPropertyMetadata(null));

    static BgTitledContentControl()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(BgTitledContentControl), new FrameworkPropertyMetadata(typeof(BgTitledContentControl)));
    }

    public object Title
    {
        get => GetValue(TitleProperty);
        set => SetValue(TitleProperty, value);
    }

    public Brush TitleBackground
    {
        get => (Brush)GetValue(TitleBackgroundProperty);
        set => SetValue(TitleBackgroundProperty, value);
    }

    public Brush TitleForeground
    {
        get => (Brush)GetValue(TitleForegroundProperty);
        set => SetValue(TitleForegroundProperty, value);
    }

    /// <summary>
    /// Name of the look that a style can select with a trigger, as "Padding5".
    /// </summary>
    public string Class
    {
        get => (string)GetValue(ClassProperty);
        set => SetValue(ClassProperty, value);
    }
}
