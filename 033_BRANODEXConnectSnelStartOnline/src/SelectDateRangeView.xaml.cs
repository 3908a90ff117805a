using System;
using System.Windows;

namespace BRANODEX.Connect.SnelStartOnline
{
    /// <summary>
    /// Asks for the date range of the trial balance; the model's Confirmed and Canceled close it with the
    /// matching dialog result.
    /// </summary>
    public partial class SelectDateRangeView : Window
    {
        public SelectDateRangeView()
        {
            InitializeComponent();
            DataContextChanged += (sender, args) =>
            {
                if (args.NewValue is SelectDateRangeViewModel model)
                {
                    model.Confirmed += (s, e) => { DialogResult = true; Close(); };
                    model.Canceled += (s, e) => { DialogResult = false; Close(); };
                }
            };
        }
    }
}
