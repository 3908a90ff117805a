using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// An invoice template's name, description and whether it is active or a default.
    /// </summary>
    public partial class FactuursjabloonEditView : UserControl
    {
        public FactuursjabloonEditView()
        {
            InitializeComponent();
        }
    }
}
