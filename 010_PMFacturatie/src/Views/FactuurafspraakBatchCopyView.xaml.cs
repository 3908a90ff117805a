using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Continuing the billing agreements listed in one go: the new name, explanation, period, book year, fixed invoice date and indexation of hours and articles.
    /// </summary>
    public partial class FactuurafspraakBatchCopyView : UserControl
    {
        public FactuurafspraakBatchCopyView()
        {
            InitializeComponent();
        }
    }
}
