/*
 * Code-behind for the authorization register of one company. The view model is built from the
 * company number and set as DataContext. The filter box gets focus when its popup opens, and Enter
 * in the filter or a mouse press on the grid runs the view model's customer-selection command.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for Machtigingenregister.xaml
    /// </summary>
    public partial class Machtigingenregister : UserControl
    {
        public MachtigingenregisterViewModel vm;
        public Machtigingenregister(string Bedrijfsnummer)
        {
            this.InitializeComponent();

            vm = new MachtigingenregisterViewModel(Bedrijfsnummer);
            DataContext = vm;
        }

        private void Filter_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == System.Windows.Input.Key.Return || e.Key == System.Windows.Input.Key.Enter)
            {
                vm.SelecteerKlantCommand.Execute(null);
            }
        }

        private void DataGrid_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            vm.SelecteerKlantCommand.Execute(null);
        }

        private void DataGrid_MouseDoubleClick(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            // Handling the double click stops it from bubbling to parent elements; the press
            // itself already went through DataGrid_MouseDown.
            e.Handled = true;
        }

        private void Popup_Opened(object sender, EventArgs e)
        {
            Filter.Focus();
        }
    }
}
