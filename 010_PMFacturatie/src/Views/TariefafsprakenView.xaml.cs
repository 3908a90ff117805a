using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The clients and rate groups that have rate agreements: filtered by relation and entity, opened (button or double click), new, or the ticked ones' agreements deleted.
    /// </summary>
    public partial class TariefafsprakenView : UserControl
    {
        public TariefafsprakenView()
        {
            InitializeComponent();
        }
    }
}
