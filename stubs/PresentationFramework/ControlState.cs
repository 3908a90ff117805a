// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the element tree's base classes and the
// state that the VB programs' window code reads and sets on its controls (013's VatReturnWindow and
// IcpDeclarationWindow, 012's credit reports, 076's day registration, 070's ManualInput total and its colour), kept as
// plain values, so that the tests can run that code on controls they name and fill. Nothing is drawn or bound.
using System.Collections;
using System.Collections.Generic;

namespace System.Windows
{
    public class FrameworkElement : UIElement
    {
        public string Name { get; set; } = "";
        public object ToolTip { get; set; }
        public object DataContext { get; set; }
        public object Tag { get; set; }
        public Input.Cursor Cursor { get; set; }

        public virtual void OnApplyTemplate() { }
    }
}

namespace System.Windows.Controls
{
    public partial class Control : FrameworkElement
    {
        public Media.Brush Foreground { get; set; }
    }

    public class ContentControl : Control
    {
        public object Content { get; set; }
    }

    public partial class TextBox : Control
    {
        public string Text { get; set; } = "";
    }

    public partial class TextBlock : FrameworkElement
    {
        public string Text { get; set; } = "";
    }

    public partial class Label : ContentControl { }
    public partial class Button : ContentControl { }
    public partial class CheckBox : Primitives.ToggleButton { }
    public partial class RadioButton : Primitives.ToggleButton { }

    public partial class DatePicker : Control
    {
        public DateTime? SelectedDate { get; set; }
    }

    /// <summary>The items of a list: Add gives the new item's index, as the real collection does.</summary>
    public class ItemCollection : IEnumerable
    {
        private readonly List<object> items = new List<object>();

        public int Count { get { return items.Count; } }
        public object this[int index] { get { return items[index]; } }
        public int Add(object item) { items.Add(item); return items.Count - 1; }
        public void Clear() { items.Clear(); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    public class ItemsControl : Control
    {
        private ItemCollection items;

        public ItemCollection Items { get { return items ?? (items = new ItemCollection()); } }
        public bool HasItems { get { return Items.Count > 0; } }
    }

    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);

    public class SelectionChangedEventArgs : EventArgs { }

    public class GridView { }
    public class ListBox : Primitives.Selector
    {
        /// <summary>Nothing is drawn, so there is nothing to scroll.</summary>
        public void ScrollIntoView(object item) { }
    }

    public partial class ListView : ListBox { }
    public partial class ComboBox : Primitives.Selector
    {
        /// <summary>The text the box shows (012's credit reports write it into the data file of the prior period).</summary>
        public string Text { get; set; } = "";

        protected virtual void OnDropDownClosed(EventArgs e) { }
    }

    /// <summary>An item of a combo box whose Content the code reads (077's ProgressWindow: the year to copy to).</summary>
    public class ComboBoxItem : ContentControl { }
}

namespace System.Windows.Data
{
    public partial class CollectionViewSource
    {
        public object Source { get; set; }
    }
}

namespace System.Windows.Controls.Primitives
{
    public class ToggleButton : System.Windows.Controls.ContentControl
    {
        public bool? IsChecked { get; set; } = false;
    }

    /// <summary>A selection over the items: SelectedIndex and SelectedItem follow each other.</summary>
    public class Selector : System.Windows.Controls.ItemsControl
    {
        // One more than the index, so that 0 (also in a list made without its constructor) means no selection.
        private int selected;

        public event System.Windows.Controls.SelectionChangedEventHandler SelectionChanged;

        public int SelectedIndex
        {
            get { return selected - 1; }
            set { selected = value >= 0 && value < Items.Count ? value + 1 : 0; SelectionChanged?.Invoke(this, new System.Windows.Controls.SelectionChangedEventArgs()); }
        }

        public object SelectedItem
        {
            get { return selected == 0 ? null : Items[selected - 1]; }
            set
            {
                int index = -1;
                for (int i = 0; i < Items.Count; i++)
                    if (Equals(Items[i], value)) index = i;
                SelectedIndex = index;
            }
        }

        /// <summary>The column of an item (a row of a DataView) that SelectedValue gives and selects by.</summary>
        public string SelectedValuePath { get; set; } = "";

        public object SelectedValue
        {
            get { return ValueOf(SelectedItem); }
            set
            {
                int index = -1;
                for (int i = 0; i < Items.Count; i++)
                    if (Equals(ValueOf(Items[i]), value)) index = i;
                SelectedIndex = index;
            }
        }

        private object ValueOf(object item)
        {
            System.Data.DataRowView row = item as System.Data.DataRowView;
            return row != null && SelectedValuePath != "" ? row[SelectedValuePath] : item;
        }
    }

    public class DatePickerTextBox : System.Windows.Controls.TextBox { }

    public partial class Popup : System.Windows.FrameworkElement
    {
        public bool IsOpen { get; set; }
        public bool StaysOpen { get; set; } = true;
    }
}
