using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.Connect.Yuki
{
	public partial class SelectDateRangeWindow : Window
	{
		public SelectDateRangeWindow()
		{
			InitializeComponent();
			DataContextChanged += SelectDateRangeView_DataContextChanged;
			Closing += SelectDateRangeView_Closing;
		}

		public SelectDateRangeWindow(SelectDateRangeWindowModel model, Window owner) : this()
		{
			DataContext = model ?? throw new ArgumentNullException(nameof(model));
			Owner = owner ?? throw new ArgumentNullException(nameof(owner));
		}

		private void SelectDateRangeView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.OldValue is SelectDateRangeWindowModel model)
			{
				model.Canceled -= SelectDateRange_Canceled;
				model.Confirmed -= SelectDateRange_Confirmed;
			}

			if (eventArgs.NewValue is SelectDateRangeWindowModel model2)
			{
				model2.Canceled += SelectDateRange_Canceled;
				model2.Confirmed += SelectDateRange_Confirmed;
			}
		}

		private void SelectDateRange_Canceled(object sender, EventArgs eventArgs)
		{
			DialogResult = false;
			Close();
		}

		private void SelectDateRange_Confirmed(object sender, EventArgs eventArgs)
		{
			DialogResult = true;
			Close();
		}

		private void SelectDateRangeView_Closing(object sender, CancelEventArgs eventArgs)
		{
			DataContext = null;
		}
	}
}
