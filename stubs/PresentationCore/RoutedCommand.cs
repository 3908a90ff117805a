// Stand-in for WPF's RoutedCommand (PresentationCore) under Mono, which has no WPF: the keyboard commands that 076's day
// registration keeps in shared fields, so that Mono can load that window, and the key gestures and command bindings
// that windows (071's dossier) give them. No key is pressed, so no command is executed.
using System.Collections.Generic;

namespace System.Windows.Input
{
    public class RoutedCommand : ICommand
    {
        private InputGestureCollection gestures;

        public InputGestureCollection InputGestures { get { return gestures ?? (gestures = new InputGestureCollection()); } }

        /// <summary>A command runs in the focused element's route of bindings; nothing has the focus here.</summary>
        bool ICommand.CanExecute(object parameter) { return false; }
        void ICommand.Execute(object parameter) { }
        event EventHandler ICommand.CanExecuteChanged { add { } remove { } }
    }

    public abstract class InputGesture { }

    public class KeyGesture : InputGesture
    {
        public KeyGesture(Key key, ModifierKeys modifiers)
        {
            Key = key;
            Modifiers = modifiers;
        }

        public Key Key { get; }
        public ModifierKeys Modifiers { get; }
    }

    public class InputGestureCollection
    {
        private readonly List<InputGesture> gestures = new List<InputGesture>();

        public int Count { get { return gestures.Count; } }
        public int Add(InputGesture gesture) { gestures.Add(gesture); return gestures.Count - 1; }
    }

    public class ExecutedRoutedEventArgs : RoutedEventArgs { }

    public delegate void ExecutedRoutedEventHandler(object sender, ExecutedRoutedEventArgs e);

    /// <summary>What a command does in an element: kept, run when the command is executed (never, here).</summary>
    public class CommandBinding
    {
        public CommandBinding(ICommand command, ExecutedRoutedEventHandler executed)
        {
            Command = command;
            Executed += executed;
        }

        public ICommand Command { get; }
        public event ExecutedRoutedEventHandler Executed;
    }

    public class CommandBindingCollection
    {
        private readonly List<CommandBinding> bindings = new List<CommandBinding>();

        public int Count { get { return bindings.Count; } }
        public int Add(CommandBinding binding) { bindings.Add(binding); return bindings.Count - 1; }
    }
}
