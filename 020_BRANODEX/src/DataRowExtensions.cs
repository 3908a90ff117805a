using System;
using System.Data;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using BRANODEX.Resources;

namespace BRANODEX
{
  /// <summary>
  /// Contains a number of extension methods specific to <see cref="DataRow"/> objects.
  /// </summary>
  public static class DataRowExtensions
  {
    /// <summary>
    /// Returns whether or not on the provided <see cref="DataRow"/> has a column with the same
    /// name as the provided <paramref name="columnName"/>.
    /// </summary>
    /// <param name="row">The <see cref="DataRow"/> to inspect.</param>
    /// <param name="columnName">The name of the column to validate against.</param>
    /// <returns>
    /// <see langword="true"/> if the <see cref="DataRow"/> has a <see cref="DataColumn"/> with the same name as
    /// <paramref name="columnName"/>; otherwise <see langword="false"/>.</returns>
    public static bool HasColumn(this DataRow row, string columnName)
    {
      if (row == null)
      {
        throw new ArgumentNullException(nameof(row));
      }

      if (string.IsNullOrEmpty(columnName))
      {
        throw new ArgumentNullException(nameof(columnName));
      }

      // Column lookup is delegated to the owning table, so the same name rules apply to rows and
      // tables.
      return row.Table.HasColumn(columnName);
    }

    /// <summary>
    /// Returns the value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.
    /// </summary>
    /// <typeparam name="T">The type to return as a value from the <see cref="DataRow"/>.</typeparam>
    /// <param name="row">The <see cref="DataRow"/> from where the value should be returned.</param>
    /// <param name="columnName">The name of the <see cref="DataColumn"/> to return the value of.</param>
    /// <param name="defaultValue">A default value in case the value is not set.</param>
    /// <returns>The value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.</returns>
    public static T ValueOf<T>(this DataRow row, string columnName, T defaultValue = default)
      where T : IConvertible
    {
      // Conversion uses the invariant culture, so a string "1.5" parses as one and a half whatever
      // the user's regional settings are.
      return row.ValueOf(columnName, CultureInfo.InvariantCulture, defaultValue);
    }

    /// <summary>
    /// Returns the value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.
    /// </summary>
    /// <typeparam name="T">The type to return as a value from the <see cref="DataRow"/>.</typeparam>
    /// <param name="row">The <see cref="DataRow"/> from where the value should be returned.</param>
    /// <param name="columnName">The name of the <see cref="DataColumn"/> to return the value of.</param>
    /// <param name="formatProvider">An object that supplies culture-specific format information about code strings.</param>
    /// <param name="defaultValue">A default value in case the value is not set.</param>
    /// <returns>The value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.</returns>
    public static T ValueOf<T>(this DataRow row, string columnName, IFormatProvider formatProvider, T defaultValue = default)
      where T : IConvertible
    {
      if (row == null)
      {
        throw new ArgumentNullException(nameof(row));
      }

      if (string.IsNullOrEmpty(columnName))
      {
        throw new ArgumentNullException(nameof(columnName));
      }

      // Checking the column first turns an unknown name into an ArgumentException that carries the
      // column name.
      if (!row.Table.Columns.Contains(columnName))
      {
        throw new ArgumentException(string.Format(ErrorMessages.ColumnNotFound, columnName), nameof(columnName));
      }

      // When the value is empty, it is equal to null or DBNull.Value, return the default value
      if (row[columnName] == null || row[columnName] == DBNull.Value)
      {
        return defaultValue;
      }

      // Convert.ChangeType throws InvalidCastException or FormatException when the stored value
      // cannot become T, for example "abc" read as int.
      return (T)Convert.ChangeType(row[columnName], typeof(T), formatProvider);
    }

    /// <summary>
    /// Returns the value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.
    /// </summary>
    /// <typeparam name="T">The type to return as a value from the <see cref="DataRow"/>.</typeparam>
    /// <param name="row">The <see cref="DataRow"/> from where the value should be returned.</param>
    /// <param name="columnName">The name of the <see cref="DataColumn"/> to return the value of.</param>
    /// <param name="defaultValue">A default value in case the value is not set.</param>
    /// <returns>The value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.</returns>
    [SuppressMessage("Naming", "CA1720:Identifiers should not contain type names", Justification = "By Design.")]
    public static T NullableValueOf<T>(this DataRow row, string columnName, T defaultValue = default)
    {
      // Unlike ValueOf, T is not limited to IConvertible here, so nullable types, enums and
      // arbitrary reference types are accepted.
      return row.NullableValueOf(columnName, CultureInfo.InvariantCulture, defaultValue);
    }

    /// <summary>
    /// Returns the value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.
    /// </summary>
    /// <typeparam name="T">The type to return as a value from the <see cref="DataRow"/>.</typeparam>
    /// <param name="row">The <see cref="DataRow"/> from where the value should be returned.</param>
    /// <param name="columnName">The name of the <see cref="DataColumn"/> to return the value of.</param>
    /// <param name="formatProvider">An object that supplies culture-specific format information about code strings.</param>
    /// <param name="defaultValue">A default value in case the value is not set.</param>
    /// <returns>The value of the <see cref="DataColumn"/> with the name as specified in <paramref name="columnName"/>.</returns>
    public static T NullableValueOf<T>(this DataRow row, string columnName, IFormatProvider formatProvider, T defaultValue = default)
    {
      if (row == null)
      {
        throw new ArgumentNullException(nameof(row));
      }

      if (string.IsNullOrEmpty(columnName))
      {
        throw new ArgumentNullException(nameof(columnName));
      }

      if (!row.Table.Columns.Contains(columnName))
      {
        throw new ArgumentException(string.Format(ErrorMessages.ColumnNotFound, columnName), nameof(columnName));
      }

      // When the value is empty, it is equal to null or DBNull.Value, return the default value
      if (row[columnName] == null || row[columnName] == DBNull.Value)
      {
        return defaultValue;
      }

      T value;
      // Enums are parsed from the value's text, ignoring case, so both "Active" and "active" map
      // to the same member; a stored number such as 2 also parses to the member with that value.
      if ((Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T)).IsEnum)
      {
        value = (T)Enum.Parse(Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T), row[columnName].ToString(), true);
      }
      else if (typeof(IConvertible).IsAssignableFrom(Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T)))
      {
        // Microsoft's answer to getting the type out of a nullable type: Nullable.GetUnderlyingType(typeof(T))
        // https://docs.microsoft.com/en-us/dotnet/api/system.nullable.getunderlyingtype?view=netframework-4.5.1
        value = (T)Convert.ChangeType(row[columnName], Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T), formatProvider);
      }
      else
      {
        // Types that are neither enums nor IConvertible are only cast, so the stored value must
        // already be of type T or an InvalidCastException follows.
        value = (T)row[columnName];
      }

      return value;
    }
  }
}
