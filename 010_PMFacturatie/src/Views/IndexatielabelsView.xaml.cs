using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The indexation labels, edited in the list; a label no agreement uses can be deleted.
    /// </summary>
    public partial class IndexatielabelsView : UserControl
    {
        public IndexatielabelsView()
        {
            InitializeComponent();
        }
    }
}
