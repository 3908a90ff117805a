/*
 * Sets the window language from the current culture, turns Enter in text, combo and date inputs
 * into the view model's default command, and lets the window service veto closing.
 */
using System.ComponentModel;
using System.Globalization;
using System.Windows;
using System.Windows.Input;
using System.Windows.Markup;
using BRANODEX;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Windows
{
    public partial class MainWindow : WindowBase
    {
        public MainWindow()
        {
            // Set before InitializeComponent so bindings created from the markup format values
            // with the user's culture instead of the WPF default.
            Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag);
            InitializeComponent();
            PreviewKeyUp += OnPreviewKeyUp;
        }

        private void OnPreviewKeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                // Only these input kinds trigger the default command; Enter pressed on any other
                // control keeps its normal behaviour.
                if (Keyboard.FocusedElement is System.Windows.Controls.TextBox ||
                    Keyboard.FocusedElement is System.Windows.Controls.ComboBox ||
                    Keyboard.FocusedElement is DatePicker)
                {
                    var viewModel = DataContext as WindowViewModel;
                    if (viewModel != null && viewModel.DefaultCommand != null)
                    {
                        viewModel.DefaultCommand.Execute(null);
                        // The key is marked handled only when a default command actually ran.
                        e.Handled = true;
                    }
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // If the window service reports that the current view model could not be closed, the
            // close is cancelled.
            if (!WindowService.Current.CloseCurrentViewModel())
            {
                e.Cancel = true;
            }
            base.OnClosing(e);
        }
    }
}
