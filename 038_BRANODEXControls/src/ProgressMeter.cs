/*
 * A progress bar subclass that points its default style key at its own type, so a theme style
 * keyed to it supplies the template.
 */
using System.Windows;

namespace BRANODEX.Controls;

public class ProgressMeter : System.Windows.Controls.ProgressBar
{ 
    static ProgressMeter()
    {
        FrameworkElement.DefaultStyleKeyProperty.OverrideMetadata(typeof(ProgressMeter), new FrameworkPropertyMetadata(typeof(ProgressMeter)));
    }

    public override void OnApplyTemplate()
    {
        base.OnApplyTemplate();

        GetTemplateChild("PART_Indicator");
    }
}
