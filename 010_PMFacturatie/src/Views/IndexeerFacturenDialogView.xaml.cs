using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Indexing the invoices of an agreement: the rounding and the indexation labels for hours and articles, over the invoices listed.
    /// </summary>
    public partial class IndexeerFacturenDialogView : UserControl
    {
        public IndexeerFacturenDialogView()
        {
            InitializeComponent();
        }
    }
}
