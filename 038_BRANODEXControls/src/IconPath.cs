using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Shapes;

namespace BRANODEX.Controls;

/// <summary>
/// Draws the icon named by IconType with lines of IconColor; closed shapes are filled with
/// IconColor2. The drawing scales to the control's size.
/// </summary>
public class IconPath : Control
{
    // Each icon is drawn in a 10 by 10 box.
    private static readonly Dictionary<IconType, string> PathData = new Dictionary<IconType, string>
    {
        { IconType.WindowClose, "M1,1 L9,9 M9,1 L1,9" },
        { IconType.Help, "M3,3.5 A2,2 0 0 1 7,3.5 C7,5 5,5 5,6.5 M5,8.3 L5,9.3" },
        { IconType.HelpOutline, "M5,0.5 A4.5,4.5 0 1 1 4.99,0.5 Z M3.5,4 A1.5,1.5 0 0 1 6.5,4 C6.5,5.2 5,5.2 5,6.3 M5,7.4 L5,8.2" },
        { IconType.Vinkje, "M1,5.5 L4,8.5 L9,1.5" },
        { IconType.Verversen, "M8.5,5 A3.5,3.5 0 1 1 7.5,2.5 M7.5,0.5 L7.5,2.5 L5.5,2.5" },
        { IconType.StaatOpen, "M5,1 A4,4 0 1 1 4.99,1 Z" },
        { IconType.GoedkeuringTonen, "M1,1 L9,1 L9,9 L1,9 Z M3,5 L4.5,6.5 L7.5,3" },
        { IconType.OverzichtProductie, "M1,9 L9,9 M2.5,9 L2.5,5 M5,9 L5,2 M7.5,9 L7.5,6" },
        { IconType.OverzichtPlanning, "M1,2 L9,2 L9,9 L1,9 Z M1,4 L9,4 M3.5,1 L3.5,3 M6.5,1 L6.5,3" },
    };

    private Path path;

    public static readonly DependencyProperty IconTypeProperty =
        DependencyProperty.Register("IconType", typeof(IconType), typeof(IconPath), new FrameworkPropertyMetadata(IconType.None, OnIconTypeChanged));

    public static readonly DependencyProperty IconColorProperty =
        DependencyProperty.Register("IconColor", typeof(Brush), typeof(IconPath), new FrameworkPropertyMetadata(Brushes.Black));

    public static readonly DependencyProperty IconColor2Property =
        DependencyProperty.Register("IconColor2", typeof(Brush), typeof(IconPath), new FrameworkPropertyMetadata(null));

    static IconPath()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(IconPath), new FrameworkPropertyMetadata(typeof(IconPath)));
    }

    public IconType IconType
    {
        get => (IconType)GetValue(IconTypeProperty);
        set => SetValue(IconTypeProperty, value);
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

    public override void OnApplyTemplate()
    {
        base.OnApplyTemplate();

        path = GetTemplateChild("PART_Path") as Path;
        UpdatePath();
    }

    private static void OnIconTypeChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
    {
        ((IconPath)d).UpdatePath();
    }

    private void UpdatePath()
    {
        if (path != null)
        {
            path.Data = PathData.TryGetValue(IconType, out string data) ? Geometry.Parse(data) : null;
        }
    }
}
