using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a work code: a search text, the group, direct or indirect, active or not, and the work codes; OK or a double click takes the current one.
    /// </summary>
    public partial class WerkcodeSelectView : UserControl
    {
        public WerkcodeSelectView()
        {
            InitializeComponent();
        }
    }
}
