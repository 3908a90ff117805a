// Stand-in for WPF's ContextMenu (PresentationFramework) under Mono, which has no WPF: the type that the windows of 076
// name in fields and locals, so that Mono can load those classes. Nothing can be opened with it.
namespace System.Windows.Controls
{
    public class ContextMenu { }
}
