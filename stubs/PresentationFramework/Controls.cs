// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the types that the fields and base
// classes of the WPF windows name (011's InvoiceExportWindow, frmMsgBox, Application, 073's windows), so that Mono can load those
// classes and run their methods that touch no control (070's dialogs, made without their view; its trial balance reads
// the selected tab and hides or shows a grid column; its maintenance window keeps styles). Nothing can be shown or bound
// with them; loading a window's markup (Application.LoadComponent) only makes the elements it names, as plain elements.
using System.Reflection;

namespace System.Windows
{
    public class Style
    {
    }

    public class Application
    {
        public static Application Current { get; }
        public Window MainWindow { get; set; }

        /// <summary>Nothing starts under Mono; a program's Application overrides it, so Mono needs it to load that class
        /// (012's, whose shared settings such as PersoonID the windows read).</summary>
        protected virtual void OnStartup(StartupEventArgs e) { }

        /// <summary>
        /// No markup is read: each element field of the component that is still empty gets a plain element of its
        /// type, named as the field (a field of the component's own type is the component itself, as x:Name on the
        /// root gives), so that the component's code can set their state.
        /// </summary>
        public static void LoadComponent(object component, Uri resourceLocator)
        {
            foreach (FieldInfo f in component.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
            {
                if (f.GetValue(component) != null) continue;
                if (f.FieldType == component.GetType())
                    f.SetValue(component, component);
                else if (typeof(FrameworkElement).IsAssignableFrom(f.FieldType) && f.FieldType.GetConstructor(Type.EmptyTypes) != null)
                {
                    FrameworkElement element = (FrameworkElement)Activator.CreateInstance(f.FieldType);
                    element.Name = f.Name.TrimStart('_');
                    f.SetValue(component, element);
                }
            }
        }
    }

    public class StartupEventArgs : EventArgs { }
}

namespace System.Windows.Markup
{
    public interface IStyleConnector
    {
        void Connect(int connectionId, object target);
    }
}

namespace System.Windows.Controls
{
    public class Border { }
    public partial class Button { }
    public partial class CheckBox { }
    public partial class ComboBox { }
    public partial class Control { }
    public class DataGrid
    {
        public System.Collections.ObjectModel.ObservableCollection<DataGridColumn> Columns { get; } = new System.Collections.ObjectModel.ObservableCollection<DataGridColumn>();
    }

    public class DataGridColumn
    {
        public Visibility Visibility { get; set; }
    }

    public class DataGridComboBoxColumn { }
    public class DataGridTemplateColumn { }
    public partial class DatePicker { }
    public class DockPanel { }
    public class Expander { }
    public class Grid : FrameworkElement { }
    public class GridViewColumn { }
    public class Image : FrameworkElement { }
    public partial class Label { }
    public partial class ListView { }
    public class ListViewItem { }
    public class MenuItem { }
    public class PasswordBox { }
    public class ProgressBar { }
    public partial class RadioButton { }
    public class ScrollViewer { }
    public class StackPanel { }
    public class TabControl { }
    public class TabItem
    {
        public bool IsSelected { get; set; }
    }
    public partial class TextBlock { }
    public partial class TextBox { }
    public class TreeView { }
    public class TreeViewItem { }
    public class WrapPanel { }
}

namespace System.Windows.Controls.Primitives
{
    public partial class Popup { }
}

namespace System.Windows.Shapes
{
    public class Rectangle { }
}

namespace System.Windows.Data
{
    public partial class CollectionViewSource { }
}
