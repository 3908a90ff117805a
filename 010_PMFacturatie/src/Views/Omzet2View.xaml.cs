using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoiced registrations per client and entity: the registered against the invoiced amount, by the filters.
    /// </summary>
    public partial class Omzet2View : UserControl
    {
        public Omzet2View()
        {
            InitializeComponent();
        }
    }
}
