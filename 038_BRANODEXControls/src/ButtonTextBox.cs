using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace BRANODEX.Controls;

/// <summary>
/// Text box with a button at its right end (PART_Button in the template); pressing the button
/// raises ButtonClick.
/// </summary>
public class ButtonTextBox : TextBox
{
    public static readonly RoutedEvent ButtonClickEvent =
        EventManager.RegisterRoutedEvent("ButtonClick", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(ButtonTextBox));

    private ButtonBase button;

    static ButtonTextBox()
    {
        DefaultStyleKeyProperty.OverrideMetadata(typeof(ButtonTextBox), new FrameworkPropertyMetadata(typeof(ButtonTextBox)));
    }

    public event RoutedEventHandler ButtonClick
    {
        add => AddHandler(ButtonClickEvent, value);
        remove => RemoveHandler(ButtonClickEvent, value);
    }

    public override void OnApplyTemplate()
    {
        if (button != null)
        {
            button.Click -= OnButtonClick;
        }

        base.OnApplyTemplate();

        button = GetTemplateChild("PART_Button") as ButtonBase;
        if (button != null)
        {
            button.Click += OnButtonClick;
        }
    }

    private void OnButtonClick(object sender, RoutedEventArgs e)
    {
        e.Handled = true;
        RaiseEvent(new RoutedEventArgs(ButtonClickEvent, this));
    }
}
