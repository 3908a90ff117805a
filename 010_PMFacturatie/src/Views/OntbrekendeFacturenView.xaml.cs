using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoices missing from the invoice archive, with the question to go on where there is one.
    /// </summary>
    public partial class OntbrekendeFacturenView : UserControl
    {
        public OntbrekendeFacturenView()
        {
            InitializeComponent();
        }
    }
}
