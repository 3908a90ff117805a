using System;
using System.Data;
using System.IO;
using System.Linq;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods specific to <see cref="DataTable"/> objects.
  /// </summary>
  public static class DataTableExtensions
  {
    /// <summary>
    /// Returns whether or not the provided <see cref="DataTable"/> has a column with the same
    /// name as the provided <paramref name="columnName"/>.
    /// </summary>
    /// <param name="table">The <see cref="DataTable"/> to inspect.</param>
    /// <param name="columnName">The name of the column to validate against.</param>
    /// <returns>
    /// <see langword="true"/> if the <see cref="DataTable"/> has a <see cref="DataColumn"/> with the same name as
    /// <paramref name="columnName"/>; otherwise <see langword="false"/>.</returns>
    public static bool HasColumn(this DataTable table, string columnName)
    {
      if (table == null)
      {
        throw new ArgumentNullException(nameof(table));
      }

      if (string.IsNullOrEmpty(columnName))
      {
        throw new ArgumentNullException(nameof(columnName));
      }

      return table.Columns.Contains(columnName);
    }

    /// <summary>
    /// Writes the content of the provided <paramref name="table"/> to the given <paramref name="path"/>.
    /// </summary>
    /// <param name="table">The <see cref="DataTable"/> which content should be written.</param>
    /// <param name="path">The path to write the content of the table to.</param>
    public static void WriteToCsv(this DataTable table, string path)
    {
      if (table == null)
      {
        throw new ArgumentNullException(nameof(table));
      }

      if (string.IsNullOrEmpty(path))
      {
        throw new ArgumentNullException(nameof(path));
      }

      using (var streamWriter = new StreamWriter(path))
      {
        // The "Sep=," first line tells spreadsheet programs such as Excel to split on commas
        // whatever the regional list separator is.
        streamWriter.WriteLine("Sep=,");
        // Column names are quoted but not escaped, so a name that contains a double quote breaks
        // that header field.
        streamWriter.WriteLine(string.Join(",", table.Columns.Cast<DataColumn>().Select(column => "\"" + column.ColumnName + "\"")));
        foreach (DataRow dataRow in table.Rows)
        {
          // Every field is quoted and inner quotes are doubled, so a value such as 5" becomes
          // "5""" and commas or line breaks stay inside one field; DBNull is written as an empty
          // quoted field.
          streamWriter.WriteLine(string.Join(",", dataRow.ItemArray.Select(item => "\"" + item.ToString().Replace("\"", "\"\"") + "\"")));
        }
      }
    }
  }
}
