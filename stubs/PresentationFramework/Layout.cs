// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the layout and control types
// that the fields of 078's windows name (AuditPlanWindow, ClientWorkProgramsWindow, RubriekenBeheerWindow) and 073's
// personnel card (a named column), so that Mono can load those classes. Nothing is laid out.
namespace System.Windows.Controls
{
    public class GridSplitter { }
    public class GroupBox { }
    public class ColumnDefinition
    {
        public GridLength Width { get; set; }
    }

    public class RowDefinition
    {
        public GridLength Height { get; set; }
    }
    public class UserControl : ContentControl { }
}

namespace System.Windows.Shapes
{
    public class Path { }
}

namespace System.Windows
{
    /// <summary>The width of a grid column or height of a row, in pixels.</summary>
    public struct GridLength
    {
        public GridLength(double pixels) { Value = pixels; }

        public double Value { get; }
    }
}
