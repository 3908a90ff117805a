/*
 * Loads the XAML layout, creates a view model to act as the binding source, and clears the
 * dgBedrijven grid's selection in a focus handler.
 */
using BRANODEX.Controls;
using BRANODEX.SBRManager.ViewModels;
using System.Windows;
using System.Windows.Controls;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for Klantenregister.xaml
    /// </summary>
    public partial class Klantenregister : UserControl
    {
        public KlantenregisterViewModel vm;

        public Klantenregister()
        {
            InitializeComponent();
            vm = new KlantenregisterViewModel();
            this.DataContext = vm;
        }
        private void txtZoeken_GotFocus(object sender, RoutedEventArgs e)
        {
            // Writes only when a row is selected, so an empty selection stays as it is.
            if (dgBedrijven.SelectedItem != null)
            { 
            dgBedrijven.SelectedItem = null;
            }
        }
    }
}
