using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The new folder of the invoice archive, after it has been copied there.
    /// </summary>
    public partial class FactuurdossierMoveView : UserControl
    {
        public FactuurdossierMoveView()
        {
            InitializeComponent();
        }
    }
}
