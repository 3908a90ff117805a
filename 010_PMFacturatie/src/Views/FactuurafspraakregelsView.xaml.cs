using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The work codes, articles and staff whose registrations belong to a billing agreement (codes and staff by their number), added and deleted.
    /// </summary>
    public partial class FactuurafspraakregelsView : UserControl
    {
        public FactuurafspraakregelsView()
        {
            InitializeComponent();
        }
    }
}
