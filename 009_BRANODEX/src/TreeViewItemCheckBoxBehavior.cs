/*
 * Toggles a check box inside a TreeViewItem's template when the item receives a mouse press, but
 * only for items whose ItemStringFormat is "checkbox" in any letter case.
 */
using Microsoft.Xaml.Behaviors;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX
{
    public class TreeViewItemCheckBoxBehavior : Behavior<TreeViewItem>
    {
        protected override void OnAttached()
        {
            base.OnAttached();
            AssociatedObject.PreviewMouseDown += OnClick;
        }

        protected override void OnDetaching()
        {
            AssociatedObject.PreviewMouseDown -= OnClick;
            base.OnDetaching();
        }

        private void OnClick(object sender, MouseButtonEventArgs e)
        {
            // ItemStringFormat serves as the marker that this item shows a check box; ToLower
            // makes the match case-insensitive, and the null-conditional skips items with no
            // format.
            if (AssociatedObject.ItemStringFormat?.ToLower() == "checkbox")
            {
                var checkBox = (CheckBox)AssociatedObject.Template.FindName("check", AssociatedObject);
                if (checkBox == null)
                    return;

                // A checked box becomes unchecked and an unchecked one becomes checked, while the
                // indeterminate (null) state is left unchanged.
                checkBox.IsChecked = (checkBox.IsChecked == null)
                    ? (bool?)null
                    : !checkBox.IsChecked.Value;
            }

        }
    }
}
