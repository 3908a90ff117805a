using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The files mailed with an invoice: added from disk or removed.
    /// </summary>
    public partial class FactuurEmailbijlagenView : UserControl
    {
        public FactuurEmailbijlagenView()
        {
            InitializeComponent();
        }
    }
}
