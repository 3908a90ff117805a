/*
 * Defines an attached boolean property for grid rows. Setting it true subscribes to the row's
 * Selected event and setting it false unsubscribes, so each later selection scrolls the row into
 * view.
 */
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.Controls;

public static class ListScrollBehavior
{
    public static readonly DependencyProperty IsBroughtIntoViewWhenSelectedProperty =
        DependencyProperty.RegisterAttached("IsBroughtIntoViewWhenSelected", typeof(bool), typeof(ListScrollBehavior),
        new UIPropertyMetadata(false, OnIsBroughtIntoViewWhenSelectedChanged));

    public static bool GetIsBroughtIntoViewWhenSelected(DataGridRow row)
    {
        return (bool)row.GetValue(IsBroughtIntoViewWhenSelectedProperty);
    }

    public static void SetIsBroughtIntoViewWhenSelected(DataGridRow row, bool value)
    {
        row.SetValue(IsBroughtIntoViewWhenSelectedProperty, value);
    }

    private static void OnIsBroughtIntoViewWhenSelectedChanged(DependencyObject depObj, DependencyPropertyChangedEventArgs e)
    {
        // On any element other than a grid row, the property is ignored.
        if (depObj is not DataGridRow item)
        {
            return;
        }

        if (e.NewValue is not bool)
        {
            return;
        }

        // The change callback runs only when the value actually changes, so setting true twice
        // does not add the handler twice.
        if ((bool)e.NewValue)
        {
            item.Selected += OnRowSelected;
        }
        else
        {
            item.Selected -= OnRowSelected;
        }
    }

    private static void OnRowSelected(object sender, RoutedEventArgs e)
    {
        // Selected is a routed event that can also arrive from child elements; only the row's own
        // selection is acted on.
        if (sender != e.OriginalSource)
        {
            return;
        }

        if (e.OriginalSource is not DataGridRow item)
        {
            return;
        }

        item.BringIntoView();
    }
}
