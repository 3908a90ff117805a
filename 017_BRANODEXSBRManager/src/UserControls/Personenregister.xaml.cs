/*
 * Code-behind for the person register: it sets up its view model as DataContext and clears the
 * grid selection when the search box gets focus.
 */
using System.Windows;
using System.Windows.Controls;
using BRANODEX.SBRManager.ViewModels;
using BRANODEX.CompositeControls;

namespace BRANODEX.SBRManager.UserControls
{
    /// <summary>
    /// Interaction logic for Personenregister.xaml
    /// </summary>
    public partial class Personenregister : UserControl
    {
        public PersonenregisterViewModel vm;
        public Personenregister()
        {
            this.InitializeComponent();

            vm = new PersonenregisterViewModel();
            DataContext = vm;
        }

        private void txtZoeken_GotFocus(object sender, RoutedEventArgs e)
        {
            // Clearing the selection on entering the search box means a row chosen earlier is no
            // longer selected while the user types a new search; the null check skips the
            // assignment when nothing is selected.
            if (dgPersonen.SelectedItem != null)
            {
                dgPersonen.SelectedItem = null;
            }
        }
    }
}
