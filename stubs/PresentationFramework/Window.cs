// Stand-in for WPF's PresentationFramework (System.Windows.Window), loaded only under Mono, where WPF can't
// be had: the type that member signatures of the connector factories name. No window can be shown with it.
[assembly: System.Reflection.AssemblyVersion("4.0.0.0")]

namespace System.Windows
{
    public class Window : Controls.ContentControl
    {
        /// <summary>Nothing is shown: hiding only keeps the state the code reads back.</summary>
        public void Hide()
        {
            Visibility = Visibility.Hidden;
        }
    }
}
