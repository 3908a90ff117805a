using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The settings of one invoice: addressing, texts, payment, surcharge and discount, VAT text, specification and digital sending.
    /// </summary>
    public partial class FactuurinstellingenView : UserControl
    {
        public FactuurinstellingenView()
        {
            InitializeComponent();
        }
    }
}
