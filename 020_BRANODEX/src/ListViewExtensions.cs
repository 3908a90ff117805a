using System;
using System.Data;
using System.Windows.Controls;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods specific for the ListView class.
  /// </summary>
  public static class ListViewExtensions
  {
    /// <summary>
    /// Returns the <see cref="DataRow"/> that is selected in the provided <paramref name="listView"/>.
    /// </summary>
    /// <param name="listView">The <see cref="ListView"/> containing the <see cref="DataRow"/> to return.</param>
    /// <returns>A <see cref="DataRow"/> containing all fields from the custom clauses.</returns>
    public static DataRow SelectedDataRow(this ListView listView)
    {
      if (listView == null)
      {
        throw new ArgumentNullException(nameof(listView));
      }

      // SelectedItem is only a DataRowView when the list is bound to a DataView or DataTable; any
      // other item, or no selection, yields null instead of an exception.
      return (listView.SelectedItem as DataRowView)?.Row;
    }
  }
}
