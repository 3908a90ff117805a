/*
 * Remembers each dialog's position and size by view model type and reuses them across the process:
 * the placement is saved while closing and restored on load. Without a saved placement, the dialog
 * is centered over the main window. Pressing Return in a TextBox, ComboBox or DatePicker runs the
 * view model's default command. On close, the view model is notified, cleaned up and detached, and
 * then the window service is told.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows;
using System.Windows.Input;
using System.Windows.Markup;
using BRANODEX;
using PM_Facturatie.MVVM;

namespace PM_Facturatie.Windows
{
	/// <summary>
	/// Interaction logic for DialogWindow.xaml
	/// </summary>
	public partial class DialogWindow
	{
		/// <summary>
		/// Static, so every dialog whose view model has the same type shares one saved placement.
		/// </summary>
		private static Dictionary<Type, WindowPosition> WindowPositions = new Dictionary<Type, WindowPosition>();

		public DialogWindow()
		{
			// Set before InitializeComponent so the content is built with the current culture's
			// language.
			Language = XmlLanguage.GetLanguage(CultureInfo.CurrentCulture.IetfLanguageTag);
			InitializeComponent();
			Loaded += (sender, e) =>
				{
					var viewModel = DataContext as DialogViewModel;
					if (viewModel != null && WindowPositions.ContainsKey(viewModel.GetType()))
					{
						var windowPosition = WindowPositions[viewModel.GetType()];
						Top = windowPosition.Top;
						Left = windowPosition.Left;
						Width = windowPosition.Width;
						Height = windowPosition.Height;
						WindowState = windowPosition.WindowState;
					}
					else
					{
						var window = WindowService.Current.MainWindow;
						if (window == null)
						{
							return;
						}

						// ActualWidth is only known after layout, which is why this runs in
						// Loaded. Example: main Left 100, Width 800, dialog 400 wide gives Left
						// 300; a dialog wider than the main window is held at 20.
						Left = window.Left + (window.Width - ActualWidth) / 2;
						Left = Math.Max(Left, 20);
						Top = window.Top + (window.Height - ActualHeight) / 2;
						Top = Math.Max(Top, 20);
					}
				};
			Closing += (sender, e) =>
				{
					var viewModel = DataContext as DialogViewModel;
					if (viewModel == null)
					{
						return;
					}

					// Stored while closing, before OnClosed clears DataContext; each close
					// overwrites the entry for that type.
					WindowPositions[viewModel.GetType()] = new WindowPosition(Top, Left, Width, Height, WindowState);
				};
			PreviewKeyUp += OnPreviewKeyUp;
		}

		private void OnPreviewKeyUp(object sender, KeyEventArgs e)
		{
			if (e.Key == Key.Return && (Keyboard.FocusedElement is System.Windows.Controls.TextBox || Keyboard.FocusedElement is System.Windows.Controls.ComboBox || Keyboard.FocusedElement is DatePicker))
			{
				var viewModel = DataContext as DialogViewModel;
				if (viewModel != null && viewModel.DefaultCommand != null)
				{
					viewModel.DefaultCommand.Execute(null);
					// Marked handled only when a default command ran; otherwise the key goes on as
					// usual.
					e.Handled = true;
				}
			}
		}

		protected override void OnClosed(EventArgs e)
		{
			base.OnClosed(e);

			var viewModel = DataContext as DialogViewModel;
			if (viewModel != null)
			{
				viewModel.OnClosed();
				viewModel.Cleanup();
				// After cleanup, later code finds no view model through DataContext.
				DataContext = null;
			}

			WindowService.Current.OnDialogClosed(this);
		}
	}
}
