using System.ComponentModel;
using System.Globalization;
using System.Windows.Input;
using System.Windows.Markup;
using UserInterface.MVVM;

namespace UserInterface.Windows
{
    public partial class MainWindow : WindowBase
    {
        public MainWindow()
        {
            // Bindings format numbers and dates in the user's culture instead of en-US.
            Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag);
            InitializeComponent();
            PreviewKeyUp += OnPreviewKeyUp;
        }

        private void OnPreviewKeyUp(object sender, KeyEventArgs e)
        {
            // Enter runs the default command only from an input control, so buttons and lists keep
            // their own Enter handling.
            if (e.Key == Key.Return &&
                (Keyboard.FocusedElement is System.Windows.Controls.TextBox ||
                 Keyboard.FocusedElement is System.Windows.Controls.ComboBox ||
                 Keyboard.FocusedElement is System.Windows.Controls.DatePicker))
            {
                var viewModel = DataContext as WindowViewModel;
                if (viewModel != null && viewModel.DefaultCommand != null)
                {
                    viewModel.DefaultCommand.Execute(null);
                    e.Handled = true;
                }
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Closing is cancelled when the current screen refuses to close.
            if (!WindowService.Current.CloseCurrentViewModel())
            {
                e.Cancel = true;
            }
            base.OnClosing(e);
        }
    }
}
