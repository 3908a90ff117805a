using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a function: a search text and the functions; OK or a double click takes the current one.
    /// </summary>
    public partial class FunctieSelectView : UserControl
    {
        public FunctieSelectView()
        {
            InitializeComponent();
        }
    }
}
