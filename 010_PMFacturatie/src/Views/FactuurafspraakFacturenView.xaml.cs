using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoices of a billing agreement: its base invoice (new, edit, delete), the periodic and extra invoices (made, period changed, viewed, opened, printed, deleted, indexed) by status, with the amounts registered and invoiced.
    /// </summary>
    public partial class FactuurafspraakFacturenView : UserControl
    {
        public FactuurafspraakFacturenView()
        {
            InitializeComponent();
        }
    }
}
