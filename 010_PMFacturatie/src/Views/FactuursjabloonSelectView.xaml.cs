using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing an invoice template: a search text, active or not, and the templates; OK or a double click takes the current one.
    /// </summary>
    public partial class FactuursjabloonSelectView : UserControl
    {
        public FactuursjabloonSelectView()
        {
            InitializeComponent();
        }
    }
}
