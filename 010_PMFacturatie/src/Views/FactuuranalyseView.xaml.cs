using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoices with their invoiced and registered amounts and the difference, searched by the filters; an invoice is viewed, its basis shown or opened; the ticked ones printed or listed.
    /// </summary>
    public partial class FactuuranalyseView : UserControl
    {
        public FactuuranalyseView()
        {
            InitializeComponent();
        }
    }
}
