/*
 * Code-behind for a list of deliveries. The constructor chosen decides whether the view model
 * loads its data at once or shows one customer's deliveries, optionally limited to a number of
 * recent days, and sets it as DataContext. Pressing Enter in the filter box or clicking the grid
 * runs the view model's customer-selection command.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for AanleveringenLijst.xaml
    /// </summary>
    public partial class AanleveringenLijst : UserControl
    {
        /// <summary>
        /// Public so callers can reach the view model; it is the same object used as DataContext.
        /// </summary>
        public AanleveringenLijstViewModel vm;
        public AanleveringenLijst(bool DoLoadData, int? aantalDagenGeleden)
        {
            this.InitializeComponent();

            vm = new AanleveringenLijstViewModel(DoLoadData, aantalDagenGeleden);
            DataContext = vm;
        }
        public AanleveringenLijst(string Klantnummer, int? aantalDagenGeleden)
        {
            this.InitializeComponent();

            vm = new AanleveringenLijstViewModel(Klantnummer, aantalDagenGeleden);
            DataContext = vm;
        }
        private void Popup_Opened(object sender, EventArgs e)
        {
            // Moves keyboard focus into the filter box as soon as the popup opens, so the user can
            // type straight away.
            Filter.Focus();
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
            // Marks the double click as handled so it does not bubble further; the press itself
            // already ran the command through DataGrid_MouseDown.
            e.Handled = true;
        }
    }
}
