/*
 * Login dialog that takes its view model from DataContext and closes itself when that model raises
 * its login or cancel event. Before closing, it copies the model's UsePMRecord choice into the
 * public UseRecord field, so the caller can read it after the dialog returns.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Interop;

namespace BRANODEX.CompositeControls
{
    /// <summary>
    /// Interaction logic for LoginPMRecordView.xaml
    /// </summary>
    public partial class LoginPMRecordView : Window
    {
        private LoginPMRecordViewModel rvm;

        public bool UseRecord = true;

        public LoginPMRecordView()
        {
            InitializeComponent();

            DataContextChanged += LoginPMRecordView_DataContextChanged;
        }

        /// <summary>
        /// Handlers are attached whenever DataContext becomes a LoginPMRecordViewModel, and nothing
        /// happens for any other type.
        /// </summary>
        private void LoginPMRecordView_DataContextChanged(object sender, DependencyPropertyChangedEventArgs e)
        {
            this.rvm = this.DataContext as LoginPMRecordViewModel;

            if (this.rvm != null)
            {
                this.rvm.LoginEvent += new LoginPMRecordViewModel.LoginEventHandler(rvm_LoginEvent);
                this.rvm.AnnuleerEvent += new LoginPMRecordViewModel.AnnuleerEventHandler(rvm_AnnuleerEvent);
            }
        }

        void rvm_AnnuleerEvent(object sender, LoginPMRecordViewModel.AnnuleerEventArgs e)
        {
            // UseRecord is copied before closing so the caller still sees the user's choice once
            // the window is gone.
            UseRecord = rvm.UsePMRecord;
            this.DialogResult = false;
            Close();
        }

        void rvm_LoginEvent(object sender, LoginPMRecordViewModel.LoginEventArgs e)
        {
            DialogResult = null;

            // Only a successful login sets DialogResult to true, so a failed attempt does not
            // report success to the caller of ShowDialog.
            if (this.rvm.IsAangemeld)
            {
                DialogResult = true;
            }

            UseRecord = rvm.UsePMRecord;

            Close();
        }

        /// <summary>
        /// Lets the user move the window by dragging its grid.
        /// </summary>
        private void Grid_MouseDown(object sender, MouseButtonEventArgs e)
        {
            DragMove();
        }
    }
}
