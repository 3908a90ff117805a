using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A work code with its rate codes per period, its VAT per VAT type and its sub-articles; previous and next walk the list it came from.
    /// </summary>
    public partial class WerkcodeEditView : UserControl
    {
        public WerkcodeEditView()
        {
            InitializeComponent();
        }
    }
}
