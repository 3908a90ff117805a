using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The work-code groups: new, open (button or double click) and delete.
    /// </summary>
    public partial class WerkcodegroepenView : UserControl
    {
        public WerkcodegroepenView()
        {
            InitializeComponent();
        }
    }
}
