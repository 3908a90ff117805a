using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The rate agreements of one client or rate group: rates per work code, per staff member and article prices, each added, edited in the list (codes and staff by their number) and deleted.
    /// </summary>
    public partial class TariefafspraakView : UserControl
    {
        public TariefafspraakView()
        {
            InitializeComponent();
        }
    }
}
