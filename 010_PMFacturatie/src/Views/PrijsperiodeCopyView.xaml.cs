using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A new price period: empty, or a copy of another period whose rates and prices are raised by a percentage or an amount and rounded.
    /// </summary>
    public partial class PrijsperiodeCopyView : UserControl
    {
        public PrijsperiodeCopyView()
        {
            InitializeComponent();
        }
    }
}
