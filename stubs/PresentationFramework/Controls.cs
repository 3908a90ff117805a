// Stand-in for WPF's PresentationFramework under Mono, which has no WPF: the types that the fields and base
// classes of the WPF windows name (011's InvoiceExportWindow, frmMsgBox, Application), so that Mono can load those
// classes and run their methods that touch no control. No members: nothing can be shown or bound with them.
namespace System.Windows
{
    public class Application
    {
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
    public class Button { }
    public class CheckBox { }
    public class ComboBox { }
    public class DatePicker { }
    public class Grid { }
    public class GridViewColumn { }
    public class Image { }
    public class Label { }
    public class ListView { }
    public class RadioButton { }
    public class ScrollViewer { }
    public class StackPanel { }
    public class TabControl { }
    public class TabItem { }
    public class TextBlock { }
    public class TextBox { }
}

namespace System.Windows.Controls.Primitives
{
    public class Popup { }
}

namespace System.Windows.Shapes
{
    public class Rectangle { }
}

namespace System.Windows.Data
{
    public class CollectionViewSource { }
}
