using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// An invoice: its date, grouping and level, its lines, surcharges and discounts, design and preview, and the same for its specification; previous and next walk the invoices it came from.
    /// </summary>
    public partial class FactuurEditView : UserControl
    {
        public FactuurEditView()
        {
            InitializeComponent();
        }
    }
}
