using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The billing agreements left out of continuing, by reason.
    /// </summary>
    public partial class FactuurafsprakenUitsluitenDialogView : UserControl
    {
        public FactuurafsprakenUitsluitenDialogView()
        {
            InitializeComponent();
        }
    }
}
