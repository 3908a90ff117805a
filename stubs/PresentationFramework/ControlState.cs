// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the element tree's base classes and the
// state that the VB programs' window code reads and sets on its controls (013's VatReturnWindow and
// IcpDeclarationWindow, 012's credit reports, 076's day registration, 070's ManualInput total and its colour, and what
// the constructors of the VB programs' start windows set), kept as plain values, so that the tests can run that code on
// controls they name and fill or that the view's loading makes. Nothing is drawn; a text box bound by path to a column
// shows it from the data context it has or inherits (073's contract hours).
using System.Collections;
using System.Collections.Generic;
using System.Globalization;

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

        private object dataContext;
        private Dictionary<DependencyProperty, string> bindings;

        public string Name { get; set; } = "";
        public object ToolTip { get; set; }

        /// <summary>As under WPF, an element without a data context of its own has that of its parent.</summary>
        public object DataContext
        {
            get { return dataContext ?? (Parent as FrameworkElement)?.DataContext; }
            set { dataContext = value; }
        }

        /// <summary>The panel the element was added to.</summary>
        public DependencyObject Parent { get; internal set; }

        /// <summary>Binds the property to a path of the data context: a column of a table's first row, or a property.</summary>
        public Data.BindingExpression SetBinding(DependencyProperty dp, string path)
        {
            (bindings ?? (bindings = new Dictionary<DependencyProperty, string>()))[dp] = path;
            return new Data.BindingExpression();
        }

        /// <summary>The text a bound property shows, converted as WPF does (its default language is en-US), or null when
        /// the property is not bound.</summary>
        internal string Bound(DependencyProperty dp)
        {
            string path;
            if (bindings == null || !bindings.TryGetValue(dp, out path)) return null;
            object source = DataContext;
            if (source is System.Data.DataTable) source = ((System.Data.DataTable)source).DefaultView;
            if (source is System.Data.DataView) source = ((System.Data.DataView)source).Count > 0 ? ((System.Data.DataView)source)[0] : null;
            if (source == null) return "";
            object value = source is System.Data.DataRowView ? ((System.Data.DataRowView)source)[path] : source.GetType().GetProperty(path)?.GetValue(source);
            return Convert.ToString(value, CultureInfo.GetCultureInfo("en-US"));
        }

        internal void Unbind(DependencyProperty dp)
        {
            if (bindings != null) bindings.Remove(dp);
        }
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
        public FontWeight FontWeight { get; set; } = FontWeights.Normal;
        public double FontSize { get; set; } = 12;
    }

    public class ContentControl : Control
    {
        public object Content { get; set; }
    }

    public partial class TextBox : Control
    {
        public static readonly DependencyProperty TextProperty = DependencyProperty.Register("Text", typeof(string), typeof(TextBox), new FrameworkPropertyMetadata(""));

        private string text = "";

        /// <summary>The text set, or that of the binding; setting it ends the binding, as for a one-way binding in WPF.</summary>
        public string Text
        {
            get { return Bound(TextProperty) ?? text; }
            set { Unbind(TextProperty); text = value ?? ""; }
        }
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
