using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A new invoice line: the sub-relation and the group it belongs to, where the invoice asks for them.
    /// </summary>
    public partial class FactuurregelCreateView : UserControl
    {
        public FactuurregelCreateView()
        {
            InitializeComponent();
        }
    }
}
