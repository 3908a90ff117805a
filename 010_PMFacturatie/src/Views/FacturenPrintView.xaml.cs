/*
 * Forwards the control's Unloaded event to its FacturenPrintViewModel, doing nothing when the data
 * context is any other type.
 */
using PM_Facturatie.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace PM_Facturatie.Views
{
	public partial class FacturenPrintView : UserControl
	{
		public FacturenPrintView()
		{
			InitializeComponent();
			this.Unloaded += OnUnloaded;
		}

		private void OnUnloaded(object sender, RoutedEventArgs e)
		{
			if (!(this.DataContext is FacturenPrintViewModel viewModel)) return;
			viewModel.OnUnloaded();
		}
	}
}
