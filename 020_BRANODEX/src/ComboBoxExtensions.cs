using System;
using System.Data;
using System.Windows.Controls;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods specific for the ComboBox class.
  /// </summary>
  public static class ComboBoxExtensions
  {
    /// <summary>
    /// Returns the <see cref="DataRow"/> that is selected in the provided <paramref name="comboBox"/>.
    /// </summary>
    /// <param name="comboBox">The <see cref="ComboBox"/> containing the <see cref="DataRow"/> to return.</param>
    /// <returns>A <see cref="DataRow"/> containing all fields from the custom clauses.</returns>
    public static DataRow SelectedDataRow(this ComboBox comboBox)
    {
      if (comboBox == null)
      {
        throw new ArgumentNullException(nameof(comboBox));
      }

      // SelectedItem is only a DataRowView when the control is bound to a DataView or DataTable;
      // any other item, or no selection, yields null instead of an exception.
      return (comboBox.SelectedItem as DataRowView)?.Row;
    }
  }
}
