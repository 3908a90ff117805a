using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing an article of the work-code group; OK or a double click takes the current one.
    /// </summary>
    public partial class SubartikelSelectView : UserControl
    {
        public SubartikelSelectView()
        {
            InitializeComponent();
        }
    }
}
