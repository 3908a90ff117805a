using System.Windows.Controls;

namespace PM_Facturatie.Views
{
    /// <summary>
    /// Choosing a relation: a search text (name, search code, client number) and the relations; OK or a double click takes the current one.
    /// </summary>
    public partial class RelatieSelectView : UserControl
    {
        public RelatieSelectView()
        {
            InitializeComponent();
        }
    }
}
