using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The licence number and password of each client, edited in the list and filtered by relation, entity and status.
    /// </summary>
    public partial class LicentiesView : UserControl
    {
        public LicentiesView()
        {
            InitializeComponent();
        }
    }
}
