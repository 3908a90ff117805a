using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing the template an invoice starts from: the standard template or one chosen.
    /// </summary>
    public partial class FactuurbasissjabloonSelectView : UserControl
    {
        public FactuurbasissjabloonSelectView()
        {
            InitializeComponent();
        }
    }
}
