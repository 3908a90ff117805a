using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A revenue account for surcharges that departs from the standard for one client VAT type and VAT code.
    /// </summary>
    public partial class OpslagBtwTypeEditView : UserControl
    {
        public OpslagBtwTypeEditView()
        {
            InitializeComponent();
        }
    }
}
