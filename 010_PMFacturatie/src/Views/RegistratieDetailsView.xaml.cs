using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A registration: its data, the part written off, and the invoices it is on (an invoice is opened with the button or a double click).
    /// </summary>
    public partial class RegistratieDetailsView : UserControl
    {
        public RegistratieDetailsView()
        {
            InitializeComponent();
        }
    }
}
