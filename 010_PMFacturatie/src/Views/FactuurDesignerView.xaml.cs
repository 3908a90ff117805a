using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The layout of an invoice or specification template: margins, and the elements of its header, body and footer with their place, visibility and text; header or footer can be taken over from the other one.
    /// </summary>
    public partial class FactuurDesignerView : UserControl
    {
        public FactuurDesignerView()
        {
            InitializeComponent();
        }
    }
}
