using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows;
using System.Windows.Input;
using System.Windows.Markup;
using UserInterface.MVVM;

namespace UserInterface.Windows
{
    /// <summary>
    /// The window of a DialogViewModel shown by WindowService.ShowDialog.
    /// </summary>
    public partial class DialogWindow : Window
    {
        /// <summary>
        /// Keyed by view-model type, so every dialog of one kind shares one remembered placement
        /// for the whole run.
        /// </summary>
        private static readonly Dictionary<Type, WindowPosition> WindowPositions = new Dictionary<Type, WindowPosition>();

        public DialogWindow()
        {
            Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag);
            InitializeComponent();
            Loaded += (sender, e) =>
            {
                var viewModel = DataContext as DialogViewModel;
                if (viewModel != null && WindowPositions.TryGetValue(viewModel.GetType(), out var windowPosition))
                {
                    Top = windowPosition.Top;
                    Left = windowPosition.Left;
                    Width = windowPosition.Width;
                    Height = windowPosition.Height;
                    WindowState = windowPosition.WindowState;
                }
                else if (Owner != null)
                {
                    // Centred on the owner, but never off the top or left screen edge.
                    Left = Math.Max(Owner.Left + (Owner.Width - ActualWidth) / 2, 20);
                    Top = Math.Max(Owner.Top + (Owner.Height - ActualHeight) / 2, 20);
                }
            };
            Closing += (sender, e) =>
            {
                if (DataContext is DialogViewModel viewModel)
                {
                    WindowPositions[viewModel.GetType()] = new WindowPosition(Top, Left, Width, Height, WindowState);
                }
            };
            PreviewKeyUp += OnPreviewKeyUp;
        }

        private void OnPreviewKeyUp(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return &&
                (Keyboard.FocusedElement is System.Windows.Controls.TextBox ||
                 Keyboard.FocusedElement is System.Windows.Controls.ComboBox ||
                 Keyboard.FocusedElement is System.Windows.Controls.DatePicker))
            {
                var viewModel = DataContext as DialogViewModel;
                if (viewModel != null && viewModel.DefaultCommand != null && viewModel.DefaultCommand.CanExecute(null))
                {
                    viewModel.DefaultCommand.Execute(null);
                    e.Handled = true;
                }
            }
        }

        protected override void OnClosed(EventArgs e)
        {
            base.OnClosed(e);

            if (DataContext is DialogViewModel viewModel)
            {
                viewModel.OnClosed();
                viewModel.Cleanup();
                DataContext = null;
            }

            WindowService.Current.OnDialogClosed(this);
        }
    }
}
