using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The VAT settings of surcharges and discounts per VAT type: new, open (button or double click) and delete.
    /// </summary>
    public partial class OpslagKortingView : UserControl
    {
        public OpslagKortingView()
        {
            InitializeComponent();
        }
    }
}
