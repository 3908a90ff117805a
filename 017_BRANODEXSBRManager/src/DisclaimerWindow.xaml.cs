/*
 * Shows the disclaimer through DisclaimerWindowViewModel, and ends the dialog with a false result
 * when the view model raises SluitenEvent.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;

namespace BRANODEX.SBRManager
{
    /// <summary>
    /// Interaction logic for DisclaimerWindow.xaml
    /// </summary>
    public partial class DisclaimerWindow : Window
    {
        private DisclaimerWindowViewModel vm;

        public DisclaimerWindow()
        {
            InitializeComponent();

            vm = new DisclaimerWindowViewModel();
            vm.SluitenEvent += new DisclaimerWindowViewModel.SluitenEventHandler(vm_SluitenEvent);
            this.DataContext = vm;
        }

        void vm_SluitenEvent(object sender, DisclaimerWindowViewModel.SluitenEventArgs e)
        {
            // DialogResult can only be set on a window opened with ShowDialog, and false is the
            // value that call returns. The window is then hidden.
            this.DialogResult = false;
            this.Hide();
        }
    }
}
