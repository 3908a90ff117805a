// Stand-in for WPF's PresentationFramework (System.Windows.Window), loaded only under Mono, where WPF can't
// be had: the type that member signatures of the connector factories name, and the showing and closing of the
// progress window (012's frmMsgBox) that the credit-report windows open while they work. Nothing is drawn.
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

        /// <summary>Nothing is drawn: showing only marks the window visible.</summary>
        public void Show()
        {
            Visibility = Visibility.Visible;
        }

        /// <summary>Nothing is drawn and no one is told: closing only marks the window gone.</summary>
        public void Close()
        {
            Visibility = Visibility.Collapsed;
        }
    }
}
