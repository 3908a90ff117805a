using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoice history of a relation (and entity) by status; an invoice is viewed with the button or a double click.
    /// </summary>
    public partial class FactuurbrowserView : UserControl
    {
        public FactuurbrowserView()
        {
            InitializeComponent();
        }
    }
}
