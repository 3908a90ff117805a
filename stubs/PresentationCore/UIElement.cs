// Stand-in for WPF's PresentationCore (UIElement, Visibility, the wait cursor) under Mono, which has no WPF: the state
// that the windows' code sets on its elements, kept as plain values. Nothing is drawn, so an element never gets focus.
[assembly: System.Reflection.AssemblyVersion("4.0.0.0")]

namespace System.Windows
{
    public enum Visibility
    {
        Visible = 0,
        Hidden = 1,
        Collapsed = 2
    }

    /// <summary>The identity of a routed event, as controls register theirs.</summary>
    public sealed class RoutedEvent
    {
    }

    public class RoutedEventArgs : EventArgs
    {
    }

    public class UIElement
    {
        public Visibility Visibility { get; set; }
        public bool IsEnabled { get; set; } = true;

        public bool Focus()
        {
            return false;
        }

        protected virtual void OnLostKeyboardFocus(Input.KeyboardFocusChangedEventArgs e)
        {
        }
    }
}

namespace System.Windows.Input
{
    public class Cursor
    {
    }

    public class KeyEventArgs : RoutedEventArgs
    {
    }

    public class MouseEventArgs : RoutedEventArgs
    {
    }

    public class KeyboardFocusChangedEventArgs : RoutedEventArgs
    {
    }

    public delegate void KeyEventHandler(object sender, KeyEventArgs e);

    public static class Cursors
    {
        public static Cursor Wait { get; } = new Cursor();
        public static Cursor Arrow { get; } = new Cursor();
    }

    public static class Mouse
    {
        public static Cursor OverrideCursor { get; set; }
    }
}
