/*
 * Swaps a label for a selector while the mouse is over the control, and exposes a bindable
 * Werkcodes sequence.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using BRANODEX.Domain;

namespace UserInterface.Views;

/// <summary>
/// Interaction logic for WerkcodeSelector.xaml
/// </summary>
public partial class WerkcodeSelector : UserControl
{
    public WerkcodeSelector()
    {
        InitializeComponent();
        // The selector starts hidden, so only the label shows until the first mouse enter.
        selector.Visibility = Visibility.Hidden;
    }

    private void OnMouseEnter(object sender, MouseEventArgs e)
    {
        label.Visibility = Visibility.Hidden;
        // Hidden rather than Collapsed keeps both elements' layout space, so the swap doesn't
        // resize the control.
        selector.Visibility = Visibility.Visible;
    }

    private void OnMouseLeave(object sender, MouseEventArgs e)
    {
        label.Visibility = Visibility.Visible;
        selector.Visibility = Visibility.Hidden;
    }

    public IEnumerable<Werkcode> Werkcodes 
    {
        get { return (IEnumerable<Werkcode>)GetValue(WerkcodesProperty); }
        set { SetValue(WerkcodesProperty, value); }
    }
    /// <summary>
    /// With null metadata, Werkcodes stays null until it is set or bound.
    /// </summary>
    public static readonly DependencyProperty WerkcodesProperty =
        DependencyProperty.Register(nameof(Werkcodes), typeof(IEnumerable<Werkcode>), 
            typeof(WerkcodeSelector), null);
}
