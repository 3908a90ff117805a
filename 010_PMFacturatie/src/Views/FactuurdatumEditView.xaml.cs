using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The date of the invoices to be made, today with one click; the question can be skipped from now on.
    /// </summary>
    public partial class FactuurdatumEditView : UserControl
    {
        public FactuurdatumEditView()
        {
            InitializeComponent();
        }
    }
}
