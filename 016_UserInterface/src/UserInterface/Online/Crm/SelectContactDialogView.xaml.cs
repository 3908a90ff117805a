using System.Windows.Controls;

namespace UserInterface.Online.Crm
{
    /// <summary>
    /// Interaction logic for SelectContactDialogView.xaml
    /// </summary>
    public partial class SelectContactDialogView : UserControl
    {
        /// <summary>
        /// The grid is a BRANODEX.Controls DataGrid, not the WPF one; the search box docks on top
        /// and the grid fills the rest.
        /// </summary>
        public SelectContactDialogView()
        {
            InitializeComponent();
        }
    }
}
