// Stand-in for WPF's PresentationCore (UIElement, Visibility, the wait cursor) under Mono, which has no WPF: the state
// that the windows' code sets on its elements, kept as plain values (the controls' dependency properties in Mono's
// WindowsBase). Nothing is drawn, so an element never gets focus or a click.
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

    /// <summary>What a drag may do with its data (a tree of 009 keeps the last one).</summary>
    [Flags]
    public enum DragDropEffects
    {
        Scroll = int.MinValue,
        All = -2147483645,
        None = 0,
        Copy = 1,
        Move = 2,
        Link = 4
    }

    public class UIPropertyMetadata : PropertyMetadata
    {
        public UIPropertyMetadata() { }
        public UIPropertyMetadata(object defaultValue) : base(defaultValue) { }
        public UIPropertyMetadata(PropertyChangedCallback propertyChangedCallback) : base(propertyChangedCallback) { }
        public UIPropertyMetadata(object defaultValue, PropertyChangedCallback propertyChangedCallback) : base(defaultValue, propertyChangedCallback) { }
    }

    public class RoutedEventArgs : EventArgs
    {
        /// <summary>The element the event came from: nothing raises events here, so the caller names it.</summary>
        public object OriginalSource { get; set; }
    }

    /// <summary>The elements keep their dependency properties in WindowsBase's store (Mono has WindowsBase); the
    /// rest of their state is plain values.</summary>
    public class UIElement : DependencyObject
    {
        public Visibility Visibility { get; set; }
        public bool IsEnabled { get; set; } = true;
        public double Opacity { get; set; } = 1;
        public bool IsVisible { get { return Visibility == Visibility.Visible; } }
        public bool IsHitTestVisible { get; set; } = true;
        public bool Focusable { get; set; } = true;
        private Input.CommandBindingCollection commandBindings;

        public Input.CommandBindingCollection CommandBindings { get { return commandBindings ?? (commandBindings = new Input.CommandBindingCollection()); } }

        public bool Focus()
        {
            return false;
        }

        /// <summary>Nothing is drawn, so no mouse reaches an element: handlers are only kept.</summary>
        public event Input.MouseButtonEventHandler MouseLeftButtonDown;

        /// <summary>Nothing is drawn, so nothing is drawn again (the chart toolkit asks when its series change).</summary>
        public void InvalidateVisual()
        {
        }

        /// <summary>Nothing gets focus either: the handlers that the windows attach and detach are only kept.</summary>
        public event Input.KeyboardFocusChangedEventHandler LostKeyboardFocus;

        /// <summary>Nothing is drawn: an element that paints itself (the chart toolkit's) is never asked to.</summary>
        protected virtual void OnRender(Media.DrawingContext drawingContext)
        {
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

    public delegate void KeyboardFocusChangedEventHandler(object sender, KeyboardFocusChangedEventArgs e);

    public class MouseButtonEventArgs : MouseEventArgs
    {
    }

    public delegate void MouseButtonEventHandler(object sender, MouseButtonEventArgs e);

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
