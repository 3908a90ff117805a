/*
 * Hosts the installer element data grid and clears any selection as soon as it is made, so rows
 * never stay selected.
 */
using System.Windows.Controls;

namespace UserInterface.Views
{
    /// <summary>
    /// Interaction logic for SoftwareUpdatesView.xaml
    /// </summary>
    public partial class SoftwareUpdatesView : UserControl
    {
        public SoftwareUpdatesView()
        {
            InitializeComponent();

            datagridInstallerElements.SelectionChanged += (s, e) => datagridInstallerElements.SelectedIndex = -1;
        }
    }
}
