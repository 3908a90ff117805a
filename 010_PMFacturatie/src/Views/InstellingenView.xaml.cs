using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoicing settings: billing per staff member, invoicing a negative balance, and the entities whose invoice settings are opened with the button or a double click.
    /// </summary>
    public partial class InstellingenView : UserControl
    {
        public InstellingenView()
        {
            InitializeComponent();
        }
    }
}
