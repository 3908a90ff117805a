using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a main group of the invoice: a search text and the groups; OK or a double click takes the current one.
    /// </summary>
    public partial class FactuurgroepSelectView : UserControl
    {
        public FactuurgroepSelectView()
        {
            InitializeComponent();
        }
    }
}
