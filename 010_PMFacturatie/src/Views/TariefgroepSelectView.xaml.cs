using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a rate group: a search text and the rate groups; OK or a double click takes the current one.
    /// </summary>
    public partial class TariefgroepSelectView : UserControl
    {
        public TariefgroepSelectView()
        {
            InitializeComponent();
        }
    }
}
