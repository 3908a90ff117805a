using System;
using System.Collections;
using System.Globalization;
using System.Linq;
using System.Windows.Data;
using System.Windows.Input;

namespace UserInterface.ValueConverters
{
    /// <summary>
    /// Gives the commands (parameter "Commands") or the lists (parameter "Lists") of a view model
    /// as name/value pairs, so the general screen template can offer every screen as buttons and
    /// grids without a view of its own.
    /// </summary>
    [ValueConversion(typeof(object), typeof(IEnumerable))]
    public class ViewModelMembersConverter : IValueConverter
    {
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            if (value == null) return null;

            var wantCommands = string.Equals(parameter as string, "Commands", StringComparison.OrdinalIgnoreCase);
            return value.GetType().GetProperties()
                .Where(p => p.GetIndexParameters().Length == 0)
                .Where(p => wantCommands
                    ? typeof(ICommand).IsAssignableFrom(p.PropertyType)
                    : typeof(IEnumerable).IsAssignableFrom(p.PropertyType) && p.PropertyType != typeof(string))
                .Select(p => new { Name = p.Name.EndsWith("Command") ? p.Name.Substring(0, p.Name.Length - "Command".Length) : p.Name, Value = p.GetValue(value) })
                .Where(m => m.Value != null)
                .ToList();
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            throw new NotSupportedException();
        }
    }
}
