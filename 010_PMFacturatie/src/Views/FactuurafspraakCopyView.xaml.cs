using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Copying or continuing a billing agreement: the invoice of the base agreement that the new one starts from, and the new agreement's settings.
    /// </summary>
    public partial class FactuurafspraakCopyView : UserControl
    {
        public FactuurafspraakCopyView()
        {
            InitializeComponent();
        }
    }
}
