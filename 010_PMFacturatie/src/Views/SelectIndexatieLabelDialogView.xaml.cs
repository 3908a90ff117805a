using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing an indexation label: a search text and the labels, newest first; OK or a double click takes the current one.
    /// </summary>
    public partial class SelectIndexatieLabelDialogView : UserControl
    {
        public SelectIndexatieLabelDialogView()
        {
            InitializeComponent();
        }
    }
}
