using System.Data;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;

namespace BRANODEX.Controls;

/// <summary>
/// Editable combo box whose drop-down shows only the items whose text contains what the user types
/// (ignoring case). The item text is read at TextSearch.TextPath, else at DisplayMemberPath.
/// Callers fill it through ItemsSource, Items, or by setting its own DataContext, which it then
/// lists.
/// </summary>
public class FilteredComboBox : ComboBox
{
    private TextBox editableTextBox;
    private bool isFiltered;
    private DataView filteredDataView;
    private string dataViewRowFilter;

    static FilteredComboBox()
    {
        IsEditableProperty.OverrideMetadata(typeof(FilteredComboBox), new FrameworkPropertyMetadata(true));
        // Text search would complete the typed text to the first item and so defeat the filter.
        IsTextSearchEnabledProperty.OverrideMetadata(typeof(FilteredComboBox), new FrameworkPropertyMetadata(false));
    }

    public FilteredComboBox()
    {
        DataContextChanged += OnDataContextChanged;
    }

    private string FilterPath
    {
        get
        {
            string path = TextSearch.GetTextPath(this);
            return string.IsNullOrEmpty(path) ? DisplayMemberPath : path;
        }
    }

    public override void OnApplyTemplate()
    {
        if (editableTextBox != null)
        {
            editableTextBox.TextChanged -= OnEditableTextChanged;
        }

        base.OnApplyTemplate();

        editableTextBox = GetTemplateChild("PART_EditableTextBox") as TextBox;
        if (editableTextBox != null)
        {
            editableTextBox.TextChanged += OnEditableTextChanged;
        }
    }

    /// <summary>
    /// A DataContext set on the box itself (not one it inherits) is listed when ItemsSource has no
    /// value or binding of its own.
    /// </summary>
    private void OnDataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
    {
        if (ReadLocalValue(DataContextProperty) != DependencyProperty.UnsetValue
            && ReadLocalValue(ItemsSourceProperty) == DependencyProperty.UnsetValue)
        {
            SetBinding(ItemsSourceProperty, new Binding());
        }
    }

    /// <summary>
    /// Only typing filters: text set by code, or by choosing an item, leaves the list whole.
    /// </summary>
    private void OnEditableTextChanged(object sender, TextChangedEventArgs e)
    {
        if (!editableTextBox.IsKeyboardFocusWithin)
        {
            return;
        }

        if (SelectedItem != null && editableTextBox.Text == GetItemText(SelectedItem))
        {
            return;
        }

        ApplyFilter(editableTextBox.Text);

        if (isFiltered && !IsDropDownOpen)
        {
            // Opening the drop-down selects the whole text; the caret goes back where the user typed.
            int caretIndex = editableTextBox.CaretIndex;
            IsDropDownOpen = true;
            editableTextBox.SelectionLength = 0;
            editableTextBox.CaretIndex = caretIndex;
        }
    }

    protected override void OnDropDownClosed(System.EventArgs e)
    {
        ApplyFilter(null);
        base.OnDropDownClosed(e);
    }

    protected override void OnLostKeyboardFocus(System.Windows.Input.KeyboardFocusChangedEventArgs e)
    {
        base.OnLostKeyboardFocus(e);
        if (!IsKeyboardFocusWithin)
        {
            ApplyFilter(null);
        }
    }

    private string GetItemText(object item)
    {
        // Items added as ComboBoxItem show their content.
        if (item is ContentControl contentControl)
        {
            item = contentControl.Content;
        }

        return ComboBoxFilter.GetItemText(item, FilterPath);
    }

    /// <summary>
    /// Lists that can be filtered get a filter on their view; a DataView (a DataTable source) gets
    /// a RowFilter instead, and its own RowFilter comes back when the filter is removed. Empty text
    /// removes the filter.
    /// </summary>
    private void ApplyFilter(string text)
    {
        bool filter = !string.IsNullOrEmpty(text);
        if (!filter && !isFiltered)
        {
            return;
        }

        if (Items.CanFilter)
        {
            Items.Filter = filter ? item => ComboBoxFilter.Contains(GetItemText(item), text) : null;
        }
        else if (Items.SourceCollection is DataView dataView && !string.IsNullOrEmpty(FilterPath))
        {
            if (filteredDataView != dataView)
            {
                filteredDataView = dataView;
                dataViewRowFilter = dataView.RowFilter;
            }

            dataView.RowFilter = filter ? ComboBoxFilter.RowFilter(FilterPath, text, dataViewRowFilter) : dataViewRowFilter;
            if (!filter)
            {
                filteredDataView = null;
            }
        }
        else
        {
            return;
        }

        isFiltered = filter;
    }
}
