using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Indexing the open periodic invoices of the agreements listed: the rounding and the indexation labels for hours and articles.
    /// </summary>
    public partial class IndexeerFactuurafspraakFacturenDialogView : UserControl
    {
        public IndexeerFactuurafspraakFacturenDialogView()
        {
            InitializeComponent();
        }
    }
}
