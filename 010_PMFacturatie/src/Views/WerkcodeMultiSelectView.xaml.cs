using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing work codes: one, a range, a bundle or all, as the caller allows.
    /// </summary>
    public partial class WerkcodeMultiSelectView : UserControl
    {
        public WerkcodeMultiSelectView()
        {
            InitializeComponent();
        }
    }
}
