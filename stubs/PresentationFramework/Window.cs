// Stand-in for WPF's PresentationFramework (System.Windows.Window), loaded only under Mono, where WPF can't
// be had: the type that member signatures of the connector factories name, and the showing and closing of the
// progress window (012's frmMsgBox) that the credit-report windows open while they work, and of the message boxes that
// windows show while they are made. Nothing is drawn and no one answers a dialog.
[assembly: System.Reflection.AssemblyVersion("4.0.0.0")]

namespace System.Windows
{
    public enum WindowStartupLocation
    {
        Manual = 0,
        CenterScreen = 1,
        CenterOwner = 2
    }

    public class Window : Controls.ContentControl
    {
        public string Title { get; set; } = "";
        public bool ShowInTaskbar { get; set; } = true;
        public Window Owner { get; set; }
        public bool Topmost { get; set; }
        public WindowStartupLocation WindowStartupLocation { get; set; }

        /// <summary>Nothing is shown, so no window has the focus of the desktop.</summary>
        public bool IsActive { get { return false; } }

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

        /// <summary>Nothing is laid out, so no element is inside a window (a window is not one either).</summary>
        public static Window GetWindow(DependencyObject dependencyObject)
        {
            return null;
        }

        /// <summary>Nothing is drawn and there is no one to answer: showing a window modally only marks it visible, and
        /// it comes back as closed without a result.</summary>
        public bool? ShowDialog()
        {
            Show();
            return null;
        }

        /// <summary>Nothing is drawn and no one is told: closing only marks the window gone.</summary>
        public void Close()
        {
            Visibility = Visibility.Collapsed;
        }
    }
}
