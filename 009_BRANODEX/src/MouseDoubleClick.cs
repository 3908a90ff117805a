/*
 * Provides attached properties that run a RelayCommand when a Control is double-clicked, passing
 * the element's CommandParameter value. Setting Command on a Control hooks its MouseDoubleClick
 * event, and clearing Command unhooks the event. The handler reads both property values at the
 * moment of the click, so changing either one later takes effect without resubscribing.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace BRANODEX
{
    /// <summary>
    /// Command behavior for Mouse Double Click event.
    /// </summary>
    public static class MouseDoubleClick
    {
        /// <summary>
        /// Command property.
        /// </summary>
        public static DependencyProperty CommandProperty =
            DependencyProperty.RegisterAttached("Command", typeof(RelayCommand), typeof(MouseDoubleClick),
                new UIPropertyMetadata(CommandChanged));

        /// <summary>
        /// CommandParameter property.
        /// </summary>
        public static DependencyProperty CommandParameterProperty =
            DependencyProperty.RegisterAttached("CommandParameter", typeof(object), typeof(MouseDoubleClick),
                new UIPropertyMetadata(null));

        /// <summary>
        /// Sets command.
        /// </summary>
        /// <param name="target"></param>
        /// <param name="value"></param>
        public static void SetCommand(DependencyObject target, RelayCommand value)
        {
            target.SetValue(CommandProperty, value);
        }

        /// <summary>
        /// Sets command parameter.
        /// </summary>
        /// <param name="target"></param>
        /// <param name="value"></param>
        public static void SetCommandParameter(DependencyObject target, object value)
        {
            target.SetValue(CommandParameterProperty, value);
        }

        /// <summary>
        /// Gets command parameter.
        /// </summary>
        /// <param name="target"></param>
        /// <returns></returns>
        public static object GetCommandParameter(DependencyObject target)
        {
            return target.GetValue(CommandParameterProperty);
        }

        /// <summary>
        /// Only the transitions from null to a command and back change the subscription; replacing
        /// one non-null command with another keeps the single existing handler, so the handler is
        /// never attached twice to one control.
        /// </summary>
        private static void CommandChanged(DependencyObject target, DependencyPropertyChangedEventArgs e)
        {
            Control control = target as Control;
            // Targets that are not Controls are ignored, so the command never runs for them.
            if (control == null) return;

            if ((e.NewValue != null) && (e.OldValue == null))
            {
                control.MouseDoubleClick += OnMouseDoubleClick;
            }
            else if ((e.NewValue == null) && (e.OldValue != null))
            {
                control.MouseDoubleClick -= OnMouseDoubleClick;
            }
        }

        private static void OnMouseDoubleClick(object sender, RoutedEventArgs e)
        {
            Control control = sender as Control;
            // The command is read when the event fires rather than captured at subscription, which
            // is why swapping commands needs no change to the handler.
            RelayCommand command = (RelayCommand)control.GetValue(CommandProperty);
            // The parameter is null when CommandParameter was never set, because that is the
            // property's default value.
            object commandParameter = control.GetValue(CommandParameterProperty);
            command.Execute(commandParameter);
        }
    }
}
