using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The debtor, revenue and VAT accounts, edited in their lists; one of each is the default.
    /// </summary>
    public partial class RekeningenView : UserControl
    {
        public RekeningenView()
        {
            InitializeComponent();
        }
    }
}
