using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A work-code group with its VAT per VAT type; previous and next walk the list it came from.
    /// </summary>
    public partial class WerkcodegroepEditView : UserControl
    {
        public WerkcodegroepEditView()
        {
            InitializeComponent();
        }
    }
}
