/*
 * Shows a dialog for adding a machtiging, with a client selection backed by
 * MachtigingOpvoerenWindowViewModel. Pressing Return in the filter box or a mouse-down on the grid
 * runs SelecteerKlantCommand, and opening the popup puts focus in Filter. The view model's save
 * and cancel events close the dialog with DialogResult true or false.
 */
using System.Windows;
using System.Windows.Input;
using BRANODEX.SBRManager.ViewModels;
using System;

namespace BRANODEX.SBRManager.Windows
{
    /// <summary>
    /// Interaction logic for MachtigingOpvoerenWindow.xaml
    /// </summary>
    public partial class MachtigingOpvoerenWindow : Window
    {
        /// <summary>
        /// The field initializer runs before the constructor body, so vm exists when DataContext is
        /// set and the events are subscribed.
        /// </summary>
        private MachtigingOpvoerenWindowViewModel vm = new MachtigingOpvoerenWindowViewModel();

        public MachtigingOpvoerenWindow()
        {
            InitializeComponent();
            DataContext = vm;
            vm.BewaarEvent += vm_BewaarEvent;
            vm.AnnuleerEvent += vm_AnnuleerEvent;
        }

        private void Filter_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return || e.Key == Key.Return)
            {
                // The command gets a null parameter and works from the view model's own state.
                vm.SelecteerKlantCommand.Execute(null);
            }
        }

        private void DataGrid_MouseDown(object sender, MouseButtonEventArgs e)
        {
            vm.SelecteerKlantCommand.Execute(null);
        }

        private void DataGrid_MouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            // Marking the double click handled stops it from being processed further up; the
            // selection itself is already triggered by MouseDown.
            e.Handled = true;
        }

        void vm_AnnuleerEvent(object sender, MachtigingOpvoerenWindowViewModel.AnnuleerEventArgs e)
        {
            this.DialogResult = false;
            Close();
        }

        void vm_BewaarEvent(object sender, MachtigingOpvoerenWindowViewModel.BewaarEventArgs e)
        {
            this.DialogResult = true;
            Close();
        }
        /// <summary>
        /// Bij het openen van de popup, wordt de focus in de Filter TextBox geplaatst
        /// </summary>
        private void Popup_Opened(object sender, EventArgs e)
        {
            Filter.Focus();
        }
    }
}
