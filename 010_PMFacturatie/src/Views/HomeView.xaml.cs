using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The start screen: what must be done before invoicing, and every job of the program by group.
    /// </summary>
    public partial class HomeView : UserControl
    {
        public HomeView()
        {
            InitializeComponent();
        }
    }
}
