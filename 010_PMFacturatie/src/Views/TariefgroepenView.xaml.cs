using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The rate groups (new, open, rates, delete) and the clients with their rate group: filtered by relation, entity and kind of client, the ticked ones given or cleared a rate group.
    /// </summary>
    public partial class TariefgroepenView : UserControl
    {
        public TariefgroepenView()
        {
            InitializeComponent();
        }
    }
}
