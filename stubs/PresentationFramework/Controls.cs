// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the types that the fields and base
// classes of the WPF windows name (011's InvoiceExportWindow, frmMsgBox, Application, 073's windows), so that Mono can load those
// classes and run their methods that touch no control. No members: nothing can be shown or bound with them.
namespace System.Windows
{
    public class Application
    {
        public static Application Current { get; }
        public Window MainWindow { get; set; }
    }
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
    public class DataGrid { }
    public class DataGridComboBoxColumn { }
    public class DataGridTemplateColumn { }
    public partial class DatePicker { }
    public class DockPanel { }
    public class Expander { }
    public class Grid { }
    public class GridViewColumn { }
    public class Image { }
    public partial class Label { }
    public partial class ListView { }
    public class ListViewItem { }
    public class MenuItem { }
    public class PasswordBox { }
    public partial class RadioButton { }
    public class ScrollViewer { }
    public class StackPanel { }
    public class TabControl { }
    public class TabItem { }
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
