using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// The administrator password that a protected setting asks for; Aanmelden checks it.
    /// </summary>
    public partial class PmAdminWachtwoordView : UserControl
    {
        public PmAdminWachtwoordView()
        {
            InitializeComponent();
        }
    }
}
