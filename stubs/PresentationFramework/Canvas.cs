// Stand-in for WPF's PresentationFramework under Mono, continued (see Controls.cs): the panel type of a window field
// (071's frmRelatieDossier), so that Mono can load the window's class. Nothing is laid out.
namespace System.Windows.Controls
{
    public class Canvas : Panel
    {
    }
}
