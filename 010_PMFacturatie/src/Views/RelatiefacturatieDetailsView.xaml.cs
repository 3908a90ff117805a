using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// What is invoiced, written off or postponed of a client's open hours and articles; a registration's details open with the button or a double click; previous and next walk the clients.
    /// </summary>
    public partial class RelatiefacturatieDetailsView : UserControl
    {
        public RelatiefacturatieDetailsView()
        {
            InitializeComponent();
        }
    }
}
