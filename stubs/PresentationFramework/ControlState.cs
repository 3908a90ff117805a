// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the element tree's base classes and the
// state that the VB programs' window code reads and sets on its controls (013's VatReturnWindow and
// IcpDeclarationWindow, 012's credit reports, 076's day registration, 070's ManualInput total and its colour, and what
// the constructors of the VB programs' start windows set), kept as plain values, so that the tests can run that code on
// controls they name and fill or that the view's loading makes. Nothing is drawn or bound.
using System.Collections;
using System.Collections.Generic;

namespace System.Windows
{
    public class FrameworkPropertyMetadata : UIPropertyMetadata
    {
        public FrameworkPropertyMetadata() { }
        public FrameworkPropertyMetadata(object defaultValue) : base(defaultValue) { }
        public FrameworkPropertyMetadata(PropertyChangedCallback propertyChangedCallback) : base(propertyChangedCallback) { }
        public FrameworkPropertyMetadata(object defaultValue, PropertyChangedCallback propertyChangedCallback) : base(defaultValue, propertyChangedCallback) { }
    }

    public partial class FrameworkElement : UIElement
    {
        /// <summary>The key of an element's default style: no theme is read here, controls only register theirs.</summary>
        protected internal static readonly DependencyProperty DefaultStyleKeyProperty = DependencyProperty.Register("DefaultStyleKey", typeof(object), typeof(FrameworkElement), new FrameworkPropertyMetadata(null));

        public string Name { get; set; } = "";
        public object ToolTip { get; set; }
        public object DataContext { get; set; }
        public object Tag { get; set; }
        public Input.Cursor Cursor { get; set; }
        public Style Style { get; set; }
        public double Width { get; set; } = double.NaN;
        public double Height { get; set; } = double.NaN;

        /// <summary>Nothing is shown, so an element is never loaded.</summary>
        public bool IsLoaded { get { return false; } }

        public virtual void OnApplyTemplate() { }

        /// <summary>Nothing is drawn, so there is nothing to scroll to.</summary>
        public void BringIntoView() { }
    }
}

namespace System.Windows.Controls
{
    public partial class Control : FrameworkElement
    {
        public Media.Brush Foreground { get; set; }
        public Media.Brush Background { get; set; }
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
        public Media.Brush Foreground { get; set; }
        public Media.Brush Background { get; set; }
    }

    public partial class Label : ContentControl { }
    public partial class Button : Primitives.ButtonBase { }
    public partial class CheckBox : Primitives.ToggleButton { }
    public partial class RadioButton : Primitives.ToggleButton { }

    public partial class DatePicker : Control
    {
        public DateTime? SelectedDate { get; set; }

        /// <summary>Nothing is picked under Mono: the code only attaches and detaches its handler.</summary>
        public event EventHandler<SelectionChangedEventArgs> SelectedDateChanged;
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
        public IEnumerable ItemsSource { get; set; }
        public string DisplayMemberPath { get; set; } = "";
        public bool HasItems { get { return Items.Count > 0; } }
    }

    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);

    public class SelectionChangedEventArgs : EventArgs { }

    public class ViewBase { }

    public class GridViewColumnCollection : System.Collections.ObjectModel.ObservableCollection<GridViewColumn> { }

    /// <summary>The columns of a list view's grid view, as the code sets their headers and widths.</summary>
    public class GridView : ViewBase
    {
        public GridViewColumnCollection Columns { get; } = new GridViewColumnCollection();
    }

    public class ListBox : Primitives.Selector
    {
        /// <summary>Nothing is drawn, so there is nothing to scroll.</summary>
        public void ScrollIntoView(object item) { }
    }

    public partial class ListView : ListBox
    {
        private ViewBase view;

        /// <summary>The lists of the suite show their rows in a grid view; its columns are the markup's, so here none.</summary>
        public ViewBase View { get { return view ?? (view = new GridView()); } set { view = value; } }
    }
    public partial class ComboBox : Primitives.Selector
    {
        private string text = "";

        /// <summary>The text the box shows (012's credit reports write it into the data file of the prior period). Setting
        /// it selects the item that shows that text, as WPF does for a box the user cannot type in.</summary>
        public string Text
        {
            get { return text; }
            set
            {
                text = value ?? "";
                for (int i = 0; i < Items.Count; i++)
                    if (TextOf(Items[i]) == text) { SelectedIndex = i; return; }
            }
        }

        private string TextOf(object item)
        {
            ContentControl control = item as ContentControl;
            if (control != null) return Convert.ToString(control.Content);
            System.Data.DataRowView row = item as System.Data.DataRowView;
            if (row != null && DisplayMemberPath != "") return Convert.ToString(row[DisplayMemberPath]);
            return Convert.ToString(item);
        }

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
    /// <summary>A button: nothing is clicked under Mono, its handlers are only kept.</summary>
    public class ButtonBase : System.Windows.Controls.ContentControl
    {
        public System.Windows.Input.ICommand Command { get; set; }
        public event RoutedEventHandler Click;
    }

    public class ToggleButton : ButtonBase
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
