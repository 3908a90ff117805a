// Stand-in for WPF's WindowsFormsHost (WindowsFormsIntegration) under Mono: the element type of a view field that
// hosts a Windows Forms control (074's RelatieReportWindow and its report viewer), so that Mono can load the window.
// Nothing is hosted or drawn.
[assembly: System.Reflection.AssemblyVersion("4.0.0.0")]

namespace System.Windows.Forms.Integration
{
    public class WindowsFormsHost : FrameworkElement
    {
    }
}
