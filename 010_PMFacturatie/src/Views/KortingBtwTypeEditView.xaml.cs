using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A revenue account for discounts that departs from the standard for one client VAT type and VAT code.
    /// </summary>
    public partial class KortingBtwTypeEditView : UserControl
    {
        public KortingBtwTypeEditView()
        {
            InitializeComponent();
        }
    }
}
