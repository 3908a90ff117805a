/*
 * Adds a DataTable extension that reports whether a named column exists, rejecting a null table or
 * an empty column name.
 */
using System;
using System.Data;

namespace BRANODEX.UpdateManager
{
    internal static class DataTableExtensions
    {
        public static bool HasColumn(this DataTable table, string columnName)
        {
            if (table == null) { throw new ArgumentNullException(nameof(table)); }
            if (String.IsNullOrEmpty(columnName)) { throw new ArgumentNullException(nameof(columnName)); }
            return table.Columns.Contains(columnName);
        }
    }
}
