using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The billing agreements, searched by date, text, name, relation, entity, year and status; new, open (button or double click), copy, continue, delete, print and index the ticked ones.
    /// </summary>
    public partial class FactuurafsprakenView : UserControl
    {
        public FactuurafsprakenView()
        {
            InitializeComponent();
        }
    }
}
