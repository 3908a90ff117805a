using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.Controls;

/// <summary>
/// Check box in a list cell that the user can only toggle when ComboIsEditable is true; otherwise
/// it just shows IsChecked.
/// </summary>
public class HiddenCheckBox : CheckBox
{
    public static readonly DependencyProperty ComboIsEditableProperty =
        DependencyProperty.Register("ComboIsEditable", typeof(bool), typeof(HiddenCheckBox), new FrameworkPropertyMetadata(false));

    public bool ComboIsEditable
    {
        get => (bool)GetValue(ComboIsEditableProperty);
        set => SetValue(ComboIsEditableProperty, value);
    }

    protected override void OnToggle()
    {
        if (ComboIsEditable)
        {
            base.OnToggle();
        }
    }
}
