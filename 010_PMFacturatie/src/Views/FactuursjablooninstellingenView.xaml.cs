using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoice template of a client or entity: its own template, or one of the templates.
    /// </summary>
    public partial class FactuursjablooninstellingenView : UserControl
    {
        public FactuursjablooninstellingenView()
        {
            InitializeComponent();
        }
    }
}
