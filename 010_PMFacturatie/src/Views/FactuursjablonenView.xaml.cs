using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The invoice templates (new, settings, design, export, XML, delete) and which template and digital invoicing each entity and client has, set for the ticked ones.
    /// </summary>
    public partial class FactuursjablonenView : UserControl
    {
        public FactuursjablonenView()
        {
            InitializeComponent();
        }
    }
}
