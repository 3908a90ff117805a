// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the types that the fields and base
// classes of the WPF windows name (011's InvoiceExportWindow, frmMsgBox, Application, 073's windows), so that Mono can load those
// classes and run their methods that touch no control (070's dialogs, made without their view; its trial balance reads
// the selected tab and hides or shows a grid column; its maintenance window keeps styles). Nothing can be shown or bound
// with them; loading a window's markup (Application.LoadComponent) only makes the elements it names, as plain elements.
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;

namespace System.Windows
{
    public class Style
    {
    }

    public partial class Application
    {
        /// <summary>As under WPF, the application's type makes pack:// addresses (resources of the assemblies) known: the
        /// packaging of WindowsBase registers them.</summary>
        static Application()
        {
            string pack = System.IO.Packaging.PackUriHelper.UriSchemePack;
        }

        /// <summary>A program makes its application at its start; that one is the running application.</summary>
        public Application()
        {
            Current = this;
        }

        public static Application Current { get; private set; }
        public Window MainWindow { get; set; }

        /// <summary>Nothing starts under Mono; a program's Application overrides it, so Mono needs it to load that class
        /// (012's, whose shared settings such as PersoonID the windows read).</summary>
        protected virtual void OnStartup(StartupEventArgs e) { }

        /// <summary>Nothing is started here: the program's start handler is only kept.</summary>
        public event StartupEventHandler Startup;

        /// <summary>
        /// Nothing is laid out: each element field of the component that the view names (its name is one of the
        /// strings of the view's compiled markup, the resource the locator points at) and that is still empty gets a
        /// plain element of its type, named as the field (a field of the component's own type is the component itself,
        /// as x:Name on the root gives), so that the component's code can set their state. A field that the view
        /// does not name stays empty, as it does under WPF.
        /// </summary>
        public static void LoadComponent(object component, Uri resourceLocator)
        {
            string names = ViewStrings(component.GetType().Assembly, resourceLocator);
            if (component is FrameworkElement) ((FrameworkElement)component).ViewStrings = names;
            foreach (FieldInfo f in component.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
            {
                // A WithEvents field of VB is kept under another name than its property, the name the view gives.
                AccessedThroughPropertyAttribute property = (AccessedThroughPropertyAttribute)Attribute.GetCustomAttribute(f, typeof(AccessedThroughPropertyAttribute));
                string name = property != null ? property.PropertyName : f.Name;
                if (f.GetValue(component) != null || !IsElement(f.FieldType) || name.Length > 127 || names.IndexOf((char)name.Length + name, StringComparison.Ordinal) < 0) continue;
                if (f.FieldType.IsInstanceOfType(component))
                {
                    f.SetValue(component, component);
                    continue;
                }
                object element;
                try
                {
                    element = Activator.CreateInstance(f.FieldType);
                }
                catch (Exception)
                {
                    // A control whose own constructor needs more of WPF than there is here is made without it.
                    element = FormatterServices.GetUninitializedObject(f.FieldType);
                }
                if (element is FrameworkElement) { ((FrameworkElement)element).Name = name; ((FrameworkElement)element).ViewStrings = names; }
                if (component is FrameworkElement) ((FrameworkElement)component).RegisterName(name, element);
                f.SetValue(component, element);
            }
        }

        /// <summary>The view's compiled markup (BAML, in the assembly's .g.resources) as text: its names are strings in it,
        /// each after its length.</summary>
        private static string ViewStrings(Assembly assembly, Uri resourceLocator)
        {
            string path = resourceLocator.OriginalString;
            path = path.Substring(path.IndexOf(";component/", StringComparison.OrdinalIgnoreCase) + ";component/".Length).ToLowerInvariant();
            path = path.Substring(0, path.Length - ".xaml".Length) + ".baml";
            using (System.IO.Stream resources = assembly.GetManifestResourceStream(assembly.GetName().Name + ".g.resources"))
            {
                if (resources == null) return "";
                using (System.Resources.ResourceReader reader = new System.Resources.ResourceReader(resources))
                {
                    foreach (System.Collections.DictionaryEntry entry in reader)
                    {
                        if ((string)entry.Key != path) continue;
                        System.IO.MemoryStream baml = new System.IO.MemoryStream();
                        ((System.IO.Stream)entry.Value).CopyTo(baml);
                        return System.Text.Encoding.UTF8.GetString(baml.ToArray());
                    }
                }
            }
            return "";
        }

        /// <summary>A type of the element tree: one of this assembly's or derived from one (controls of the suite).</summary>
        private static bool IsElement(Type type)
        {
            for (Type t = type; t != null; t = t.BaseType)
                if (t.Assembly == typeof(Application).Assembly) return true;
            return false;
        }
    }

    public class StartupEventArgs : EventArgs { }

    public delegate void StartupEventHandler(object sender, StartupEventArgs e);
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
    public class Border : FrameworkElement { }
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
        public object Header { get; set; }
        public Visibility Visibility { get; set; }
    }

    public class DataGridComboBoxColumn { }
    public class DataGridTemplateColumn { }
    public partial class DatePicker { }
    public class DockPanel : Panel { }
    public class Expander : ContentControl { }
    public class Grid : Panel
    {
        public ColumnDefinitionCollection ColumnDefinitions { get; } = new ColumnDefinitionCollection();
        public RowDefinitionCollection RowDefinitions { get; } = new RowDefinitionCollection();
    }
    public class GridViewColumn
    {
        public object Header { get; set; }
        public double Width { get; set; }
        public Data.BindingBase DisplayMemberBinding { get; set; }
    }
    public class Image : FrameworkElement
    {
        public Media.ImageSource Source { get; set; }
    }
    public partial class Label { }
    public partial class ListView { }
    public class ListViewItem : ContentControl { }
    public class MenuItem : HeaderedItemsControl { }
    public class Menu : ItemsControl { }
    public class PasswordBox : Control { }
    public class ProgressBar : Control { }
    public partial class RadioButton { }
    public class ScrollViewer : ContentControl
    {
        /// <summary>Nothing is drawn, so there is nothing to scroll.</summary>
        public void ScrollToEnd() { }
    }
    public class StackPanel : Panel { }
    public class TabControl : Primitives.Selector { }
    public class HeaderedContentControl : ContentControl
    {
        public object Header { get; set; }
    }
    public class TabItem : HeaderedContentControl
    {
        public bool IsSelected { get; set; }
    }
    public partial class TextBlock { }
    public partial class TextBox { }
    public class TreeView : ItemsControl { }
    public class HeaderedItemsControl : ItemsControl
    {
        public object Header { get; set; }
    }

    public class TreeViewItem : HeaderedItemsControl
    {
        public bool IsSelected { get; set; }
        public bool IsExpanded { get; set; }
    }
    public class WrapPanel : Panel { }
}

namespace System.Windows.Controls.Primitives
{
    public partial class Popup { }
}

namespace System.Windows.Shapes
{
    public class Rectangle : FrameworkElement { }
    public class Ellipse : FrameworkElement { }
}

namespace System.Windows.Data
{
    public partial class CollectionViewSource { }
}
