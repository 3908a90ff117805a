using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a work-code group: a search text and the groups; OK or a double click takes the current one.
    /// </summary>
    public partial class WerkcodegroepSelectView : UserControl
    {
        public WerkcodegroepSelectView()
        {
            InitializeComponent();
        }
    }
}
