using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The relation an invoice is made for, invoiced to its grouping relation or not, and the entity that invoices it.
    /// </summary>
    public partial class FactuurRelatieSelectView : UserControl
    {
        public FactuurRelatieSelectView()
        {
            InitializeComponent();
        }
    }
}
