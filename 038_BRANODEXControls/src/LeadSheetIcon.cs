using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Mark in a list cell that shows when the row has a lead sheet (LeadSheetStatus true).
/// </summary>
public class LeadSheetIcon : Control
{
    public static readonly DependencyProperty LeadSheetStatusProperty =
        DependencyProperty.Register("LeadSheetStatus", typeof(bool), typeof(LeadSheetIcon), new FrameworkPropertyMetadata(false));

    static LeadSheetIcon()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(LeadSheetIcon), new FrameworkPropertyMetadata(typeof(LeadSheetIcon)));
    }

    public bool LeadSheetStatus
    {
        get => (bool)GetValue(LeadSheetStatusProperty);
        set => SetValue(LeadSheetStatusProperty, value);
    }
}
