using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// A rate group: its name and description.
    /// </summary>
    public partial class TariefgroepEditView : UserControl
    {
        public TariefgroepEditView()
        {
            InitializeComponent();
        }
    }
}
