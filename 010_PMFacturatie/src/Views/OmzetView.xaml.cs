using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The revenue of the invoices per week, month, quarter, year or period, or per relation, entity or declarant (then optionally split per period), by invoice status and the filters.
    /// </summary>
    public partial class OmzetView : UserControl
    {
        public OmzetView()
        {
            InitializeComponent();
        }
    }
}
