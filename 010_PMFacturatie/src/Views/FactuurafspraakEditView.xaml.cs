using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A billing agreement: its name and settings, its indexations, the agreement it was copied from and its copies; from here its lines, invoices and registrations are opened and it is printed.
    /// </summary>
    public partial class FactuurafspraakEditView : UserControl
    {
        public FactuurafspraakEditView()
        {
            InitializeComponent();
        }
    }
}
