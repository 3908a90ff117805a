using System.Windows;
using UserInterface.ViewModels;

namespace UserInterface.Windows
{
    /// <summary>
    /// Shows a ConfigurationViewModel; it closes with the result the view model reports.
    /// </summary>
    public partial class ConfigurationWindow : Window
    {
        public ConfigurationWindow()
        {
            InitializeComponent();
            DataContextChanged += (sender, e) =>
            {
                if (e.OldValue is ConfigurationViewModel oldViewModel)
                    oldViewModel.Finished -= OnFinished;
                if (e.NewValue is ConfigurationViewModel newViewModel)
                    newViewModel.Finished += OnFinished;
            };
        }

        private void OnFinished(object sender, bool result)
        {
            DialogResult = result;
        }
    }
}
