/*
 * A toolbar subclass that takes its style from a key of its own type and, once its template is
 * applied, collapses the template part named OverflowGrid if one exists.
 */
using System.Windows;

namespace BRANODEX.Controls;

public class ToolBar : System.Windows.Controls.ToolBar
{
    static ToolBar()
    {
        FrameworkElement.DefaultStyleKeyProperty.OverrideMetadata(typeof(ToolBar), new FrameworkPropertyMetadata(typeof(ToolBar)));
    }

    public override void OnApplyTemplate()
    {
        base.OnApplyTemplate();

        if (GetTemplateChild("OverflowGrid") is FrameworkElement overflowGrid)
        {
            overflowGrid.Visibility = Visibility.Collapsed;
        }
    }
}
