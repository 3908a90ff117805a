using System;
using System.Windows;

namespace BRANODEX.Connect.SnelStartOnline
{
    public partial class SettingsWindow : Window
    {
        public SettingsWindow(SettingsWindowModel model, Window owner)
        {
            InitializeComponent();
            DataContext = model ?? throw new ArgumentNullException(nameof(model));
            Owner = owner;
            model.Canceled += (sender, args) => Close();
        }
    }
}
