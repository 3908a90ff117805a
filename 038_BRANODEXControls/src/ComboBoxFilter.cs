using System;
using System.ComponentModel;

namespace BRANODEX.Controls;

/// <summary>
/// The filter rule of FilteredComboBox, kept free of WPF types: an item stays in the list when its
/// text contains the typed text, ignoring case.
/// </summary>
public static class ComboBoxFilter
{
    /// <summary>
    /// Empty filter text keeps every item.
    /// </summary>
    public static bool Contains(string itemText, string filterText)
    {
        if (string.IsNullOrEmpty(filterText))
        {
            return true;
        }

        return (itemText ?? "").IndexOf(filterText, StringComparison.CurrentCultureIgnoreCase) >= 0;
    }

    /// <summary>
    /// The text an item shows: the value at path (dot-separated property or column names, read
    /// through TypeDescriptor so DataRowView columns are found too), or the item itself without a
    /// path. DBNull and null give "".
    /// </summary>
    public static string GetItemText(object item, string path)
    {
        object value = item;
        if (!string.IsNullOrEmpty(path))
        {
            foreach (string name in path.Split('.'))
            {
                if (value is null)
                {
                    break;
                }

                PropertyDescriptor property = TypeDescriptor.GetProperties(value)[name];
                value = property?.GetValue(value);
            }
        }

        return value is null || value is DBNull ? "" : Convert.ToString(value);
    }

    /// <summary>
    /// DataView.RowFilter expression for the same rule on a column: the column is compared as text
    /// so number columns can be filtered too, and quotes and LIKE wildcards in the typed text are
    /// escaped so they match themselves. A filter the view already had is kept with AND.
    /// </summary>
    public static string RowFilter(string column, string filterText, string existingFilter)
    {
        var escaped = new System.Text.StringBuilder();
        foreach (char c in filterText)
        {
            if (c == '*' || c == '%' || c == '[' || c == ']')
            {
                escaped.Append('[').Append(c).Append(']');
            }
            else if (c == '\'')
            {
                escaped.Append("''");
            }
            else
            {
                escaped.Append(c);
            }
        }

        string filter = "Convert([" + column.Replace("]", "\\]") + "], 'System.String') LIKE '%" + escaped + "%'";
        return string.IsNullOrEmpty(existingFilter) ? filter : "(" + existingFilter + ") AND (" + filter + ")";
    }
}
