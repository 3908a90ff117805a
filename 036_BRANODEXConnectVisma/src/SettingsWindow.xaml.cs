/*
 * Code-behind for a settings dialog bound to a SettingsWindowModel. It follows DataContext changes
 * so that it listens only to the current model's Closing event. When the model raises that event,
 * the window closes with a false dialog result. It also clears its DataContext while closing,
 * which drops the model's reference to the window.
 */
using System;
using System.ComponentModel;
using System.Windows;

namespace BRANODEX.Connect.Visma
{
    public partial class SettingsWindow : Window
    {
        public SettingsWindow()
        {
            InitializeComponent();

            DataContextChanged += SettingsWindow_DataContextChanged;
            Closing += SettingsWindow_Closing;
        }

        public SettingsWindow(SettingsWindowModel model, Window owner) : this()
        {
            // Assigning the model here runs the DataContextChanged handler attached by the
            // parameterless constructor, which subscribes to the model's Closing event.
            DataContext = model ?? throw new ArgumentNullException(nameof(model));
            Owner = owner ?? throw new ArgumentNullException(nameof(owner));
        }

        private void SettingsWindow_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.OldValue is SettingsWindowModel oldModel)
            {
                oldModel.Closing -= Settings_Closing;
            }

            if (eventArgs.NewValue is SettingsWindowModel newModel)
            {
                newModel.Closing += Settings_Closing;
            }
        }

        private void Settings_Closing(object sender, EventArgs eventArgs)
        {
            // Setting DialogResult is allowed only while the window is shown through ShowDialog;
            // otherwise WPF throws InvalidOperationException.
            DialogResult = false;

            Close();
        }

        private void SettingsWindow_Closing(object sender, CancelEventArgs eventArgs)
        {
            // Clearing the DataContext raises DataContextChanged with the model as the old value,
            // which unsubscribes Settings_Closing.
            DataContext = null;
        }
    }
}
