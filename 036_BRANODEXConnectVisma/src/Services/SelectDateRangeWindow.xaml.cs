/*
 * Code-behind that closes the date-range dialog when its view model raises Confirmed or Canceled,
 * setting DialogResult to true or false for the ShowDialog caller.
 */
using System;
using System.Windows;

namespace BRANODEX.Connect.Visma.Services
{
    public partial class SelectDateRangeWindow
    {
        public SelectDateRangeWindow()
        {
            InitializeComponent();
            DataContextChanged += SelectDateRangeView_DataContextChanged;
            Closing += SelectDateRangeView_Closing;
        }

        /// <summary>
        /// Moves both event subscriptions from the old view model to the new one, so only the
        /// current DataContext can close the window.
        /// </summary>
        private void SelectDateRangeView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs eventArgs)
        {
            if (eventArgs.OldValue is SelectDateRangeWindowModel oldViewModel)
            {
                oldViewModel.Confirmed -= SelectDateRange_Confirmed;
                oldViewModel.Canceled -= SelectDateRange_Canceled;
            }
            if (eventArgs.NewValue is SelectDateRangeWindowModel newViewModel)
            {
                newViewModel.Confirmed += SelectDateRange_Confirmed;
                newViewModel.Canceled += SelectDateRange_Canceled;
            }
        }

        private void SelectDateRange_Canceled(object sender, EventArgs eventArgs)
        {
            // WPF allows setting DialogResult only on a window opened with ShowDialog and throws
            // otherwise.
            DialogResult = false;
            Close();
        }

        private void SelectDateRange_Confirmed(object sender, EventArgs eventArgs)
        {
            DialogResult = true;
            Close();
        }

        /// <summary>
        /// Clearing DataContext raises DataContextChanged with a null new value, which removes the
        /// handlers so the view model no longer references this closed window.
        /// </summary>
        private void SelectDateRangeView_Closing(object sender, System.ComponentModel.CancelEventArgs eventArgs)
        {
            DataContext = null;
        }
    }
}
