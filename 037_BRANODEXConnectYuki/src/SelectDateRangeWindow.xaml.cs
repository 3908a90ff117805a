/*
 * Code-behind for a modal date-range dialog whose DataContext is a SelectDateRangeWindowModel. The
 * model's Canceled and Confirmed events become a DialogResult of false or true, and the window
 * then closes. Handlers follow the DataContext, so replacing or clearing it moves or removes the
 * subscriptions.
 */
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
			// this() has already hooked DataContextChanged, so this assignment subscribes the
			// window to the model's events.
			DataContext = model ?? throw new ArgumentNullException(nameof(model));
			Owner = owner ?? throw new ArgumentNullException(nameof(owner));
		}

		private void SelectDateRangeView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
		{
			if (eventArgs.OldValue is SelectDateRangeWindowModel oldModel)
			{
				oldModel.Canceled -= SelectDateRange_Canceled;
				oldModel.Confirmed -= SelectDateRange_Confirmed;
			}

			if (eventArgs.NewValue is SelectDateRangeWindowModel newModel)
			{
				newModel.Canceled += SelectDateRange_Canceled;
				newModel.Confirmed += SelectDateRange_Confirmed;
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
			// Clearing the DataContext raises DataContextChanged with the model as OldValue, which
			// detaches both handlers from the model.
			DataContext = null;
		}
	}
}
