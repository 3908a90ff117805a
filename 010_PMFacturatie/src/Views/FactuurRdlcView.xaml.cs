using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The report definitions an invoice is rendered from, one tab each.
    /// </summary>
    public partial class FactuurRdlcView : UserControl
    {
        public FactuurRdlcView()
        {
            InitializeComponent();
        }
    }
}
