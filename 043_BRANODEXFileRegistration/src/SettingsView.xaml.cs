/*
 * Settings window that closes itself when its SettingsViewModel raises Saved or Canceled, and can
 * be dragged by its header. Assigning or clearing DataContext subscribes or unsubscribes those
 * events through DataContextChanged.
 */
using System;
using System.Windows;

namespace BRANODEX.File.Registration
{
    public partial class SettingsView : Window
    {
        public SettingsView()
        {
            InitializeComponent();
            Closing += SettingsView_Closing;
            DataContextChanged += SettingsView_DataContextChanged;
            DialogHeaderView.MouseLeftButtonDown += DialogHeaderView_MouseLeftButtonDown;
        }

        public SettingsView(SettingsViewModel model) : this()
        {
            // Because this() has already attached DataContextChanged, this assignment subscribes
            // to the model's events; a null model throws instead.
            DataContext = model ?? throw new ArgumentNullException(nameof(model));
        }

        private void SettingsView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            // Detaching a replaced model stops it from closing this window.
            if (eventArgs.OldValue is SettingsViewModel oldModel)
            {
                oldModel.Saved -= Settings_Saved;
                oldModel.Canceled -= Settings_Canceled;
            }

            if (eventArgs.NewValue is SettingsViewModel newModel)
            {
                newModel.Saved += Settings_Saved;
                newModel.Canceled += Settings_Canceled;
            }
        }

        private void DialogHeaderView_MouseLeftButtonDown(object sender, System.Windows.Input.MouseButtonEventArgs eventArgs)
        {
            // DragMove needs the left button held down, which this press handler guarantees, so
            // the window follows the header.
            DragMove();
        }

        private void Settings_Saved(object sender, EventArgs eventArgs)
        {
            Close();
        }

        private void Settings_Canceled(object sender, EventArgs eventArgs)
        {
            Close();
        }

        private void SettingsView_Closing(object sender, System.ComponentModel.CancelEventArgs eventArgs)
        {
            DialogHeaderView.MouseLeftButtonDown -= DialogHeaderView_MouseLeftButtonDown;
            // Clearing DataContext while DataContextChanged is still handled unsubscribes Saved
            // and Canceled, so it must come before the next line.
            DataContext = null;
            DataContextChanged -= SettingsView_DataContextChanged;
        }
    }
}
