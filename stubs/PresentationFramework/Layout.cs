// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the layout and control types
// that the fields of 078's windows name (AuditPlanWindow, ClientWorkProgramsWindow, RubriekenBeheerWindow), so
// that Mono can load those classes. Nothing is laid out.
namespace System.Windows.Controls
{
    public class GridSplitter { }
    public class GroupBox { }
    public class RowDefinition { }
    public class UserControl : ContentControl { }
}

namespace System.Windows.Shapes
{
    public class Path { }
}
