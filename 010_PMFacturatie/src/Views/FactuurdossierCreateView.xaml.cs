using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The folder in which the invoice archive is made.
    /// </summary>
    public partial class FactuurdossierCreateView : UserControl
    {
        public FactuurdossierCreateView()
        {
            InitializeComponent();
        }
    }
}
