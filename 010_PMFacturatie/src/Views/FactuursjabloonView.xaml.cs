using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// An invoice template: the layout and grouping of the invoice and of the specification, each with a preview on a sample invoice whose kind and texts can be set.
    /// </summary>
    public partial class FactuursjabloonView : UserControl
    {
        public FactuursjabloonView()
        {
            InitializeComponent();
        }
    }
}
