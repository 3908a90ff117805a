using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The hour and article lines of an invoice, grouped by relation and group: added, edited, deleted, moved, their basis shown, and person, work code, function, group or article chosen for the selected line.
    /// </summary>
    public partial class FactuurregelsView : UserControl
    {
        public FactuurregelsView()
        {
            InitializeComponent();
        }
    }
}
